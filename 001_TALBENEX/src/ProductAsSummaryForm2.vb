' Shows a per-client, per-product A/S summary grid and lets the user drill into one product,
' export the grid to an Excel file, print or preview it, or open related report forms. A search
' copies the on-screen conditions into m_cls검색조건 and hands them to m_cls매입매출장.loadSpread상품별AS집계표,
' which fills the grid; the selected grid row is then copied back into m_cls매입매출장 to drive the
' product labels and the drill-down. Load runs initForm (permissions, client prefill and
' print-event wiring, grid layout, default dates) and only then sets m_bDoEvents, which every
' handler checks before acting. The first Activated event maximizes the form and runs the search
' at once when a client code was prefilled. Printing keeps its cursor in form fields (current_row,
' page_no, base_x/base_y) that BeginPrint resets and each PrintPage call advances.
Option Strict Off
Option Explicit On

Imports prn = System.Drawing.Printing
Imports System.Drawing

Public Class ProductAsSummaryForm2
#Region "화면 정보"
    ''----------------------------------------------------------------------------------------------------
    ''화면 정보
    '1. 화면ID : 5800
    '2. 화면명 : 거래처별 상품별 AS집계표
    '3. 이력
    '   1) 2003/07/29 total2002에서 포팅
    ''----------------------------------------------------------------------------------------------------
#End Region

#Region "외부 변수"
    ''' <summary>
    ''' The title is the key for the screen id (cls공통.getScrId), for work-status updates, error
    ''' captions, the print document name and, with "/" removed, the Excel file name.
    ''' </summary>
    Public Const ScreenTitle As String = "5800-거래처별 상품별 A/S 집계표"  '화면(업무관리) 번호
    ''' <summary>
    ''' Set by the opening form before Show. This form passes its own screen id the same way to
    ''' every form it opens.
    ''' </summary>
    Public m_strCallerID As String = ""     '이 업무를 호출한 화면(업무)ID
    ''' <summary>
    ''' Set when initForm fails or Load throws, just before the form closes itself.
    ''' </summary>
    Public m_b오류발생 As Boolean = False   '화면 로드시 오류가 발생한 경우 True
    ''' <summary>
    ''' Read once in initFirst1 to prefill the client fields. It is overwritten by each search and
    ''' by a pick in the client search dialog, and the link forms read it to pass the current client
    ''' on.
    ''' </summary>
    Public m_str거래처코드 As String = ""        '호출변수
    ''' <summary>
    ''' Year 1 means "not supplied": initDialogItems keeps its month-to-date default unless the
    ''' caller set a real start date.
    ''' </summary>
    Public m_dt시작일자 As Date = Date.Parse("0001-01-01")        '호출변수
    Public m_dt종료일자 As Date = Date.Parse("0001-01-01")        '호출변수
#End Region

#Region "enumerated Type"
    ''' <summary>
    ''' Grid column indexes in on-screen order. The position of each member must match the same
    ''' position in strFieldsArray, because the loader receives both the array and COUNT.
    ''' </summary>
    Public Enum COL_LIST
        상품분류명
        상품제조사
        상품모델명
        상품명
        상품규격
        상품단위
        창고명
        기초재고
        입고수량
        출고수량
        정상전환
        기말재고
        무상수리
        수리수량
        교체수량
        용역매출수량
        상품매출수량
        선출고수량
        환입수량
        미환입수량
        상품코드
        ''' <summary>
        ''' Must stay last: its value (21) is the column count used by the loader and by the column
        ''' set-up loop in initSpreadTitle.
        ''' </summary>
        COUNT
    End Enum
#End Region

#Region "내부 변수"
    ''' <summary>
    ''' Data field names handed to loadSpread상품별AS집계표, one per COL_LIST position. The pairing is by
    ''' index, so the tenth entry "정상품전환" feeds column COL_LIST.정상전환 even though the spellings
    ''' differ.
    ''' </summary>
    Public strFieldsArray() As String = _
    {"상품분류명", _
    "상품제조사", _
    "상품모델명", _
    "상품명", _
    "상품규격", _
    "상품단위", _
    "창고명", _
    "기초재고", _
    "입고수량", _
    "출고수량", _
    "정상품전환", _
    "기말재고", _
    "무상수리", _
    "수리수량", _
    "교체수량", _
    "용역매출수량", _
    "상품매출수량", _
    "선출고수량", _
    "환입수량", _
    "미환입수량", _
    "상품코드"}
    ''' <summary>
    ''' False while the form loads and after a failed initForm. Every control and toolbar handler
    ''' returns at once while it is False, so events raised by setting control values during
    ''' initialization do nothing.
    ''' </summary>
    Protected m_bDoEvents As Boolean = False '버튼 이벤트 발생여부
    Private m_d재고평가금액 As Double       '기초재고 평가금액 출력에 사용
    ''' <summary>
    ''' Holds the loaded grid logic and, after getValueSpreadRow기간별입출고집계표, the product code, name
    ''' and spec of the current row.
    ''' </summary>
    Dim m_cls매입매출장 As New cls매입매출장("")
    ''' <summary>
    ''' Filled by get검색조건 before each load. Its n자료개수, 검색어 and date range are read again for the
    ''' count label and the printed header.
    ''' </summary>
    Private m_cls검색조건 As New cls매입매출장검색조건
    ''' <summary>
    ''' Filled in setAuthority with the screen id and user id, then read once to decide which
    ''' toolbar tools are enabled.
    ''' </summary>
    Private m_사용권한 As New cls사용권한("")

    '인쇄관련변수
    Const FSIZE_제목 As Integer = 5         'TITLE 문자크기 
    ''' <summary>
    ''' Also used as the line advance below the client/period line in PrintPage.
    ''' </summary>
    Const FSIZE_거래처 As Double = 3.3      '거래처
    Const FSIZE_자료타이틀 As Double = 3.3  '자료 타이틀
    ''' <summary>
    ''' Replaced in BeginPrint by the configured report data font size. data_step, the height of one
    ''' printed data line, is derived from it.
    ''' </summary>
    Dim FSIZE_자료 As Single = 3.2          '자료 문자크기 
    Const FSIZE_상호 As Integer = 4         '상호 크기
    Const FSIZE_페이지 As Double = 3.3      '페이지
    Const FSIZE_DEMO As Integer = 50         'DEMO 문자크기 

    ''' <summary>
    ''' Top-left corner of the printable area in printer units, set in BeginPrint from the
    ''' configured report margins.
    ''' </summary>
    Dim base_x As Integer = 0               '용지의 x원점(거래처정보의)
    Dim base_y As Integer = 0               '용지의 y원점(거래처정보의)
    ''' <summary>
    ''' Index of the next grid row to print. It carries over between PrintPage calls, so each page
    ''' continues where the last one stopped.
    ''' </summary>
    Dim current_row As Integer = 0          '프린트할 row의 index
    Dim start_y As Integer                  '자료의 시작 y값
    Dim end_y As Integer                    '자료의 끝 y값
    Dim data_step As Integer                '자료의  한 행당 간격
    ''' <summary>
    ''' Page counter, reset to 1 in BeginPrint, shown in the footer and compared with the dialog's
    ''' From/To pages.
    ''' </summary>
    Dim page_no As Integer = 0              '페이지 번호

    Dim pen As New Pen(Color.Black)                                              '펜
    Dim font1 As New Font("돋움", 2, FontStyle.Regular, GraphicsUnit.Millimeter) 'font
    Dim fontRemark As New Font("돋움", 2.2!, FontStyle.Regular, GraphicsUnit.Millimeter) 'font
    Dim font제목 As New Font("굴림", FSIZE_제목, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter) 'font
    Dim font거래처 As Font = New Font("돋움", FSIZE_거래처, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font자료타이틀 As Font = New Font("굴림", FSIZE_자료타이틀, FontStyle.Regular, GraphicsUnit.Millimeter)
    ''' <summary>
    ''' Created in BeginPrint from the configured font name and size, so it exists only once a print
    ''' or preview has started.
    ''' </summary>
    Dim font자료 As Font
    Dim font상호 As Font = New Font("돋움", FSIZE_상호, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font페이지 As Font = New Font("돋움", FSIZE_페이지, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim fontDemo As Font = New Font("굴림", FSIZE_DEMO, FontStyle.Regular, GraphicsUnit.Millimeter)

    Dim brush As SolidBrush = New SolidBrush(Color.Black)          '문자브러시
    Dim lgBrush As SolidBrush = New SolidBrush(Color.LightGray)      'demo 문자용 브러시
    ''' <summary>
    ''' Used for the demo text. PrintPage replaces it with a light-gray brush when the page prints
    ''' without colour, and that replacement stays for later pages.
    ''' </summary>
    Dim demoBrush As SolidBrush = New SolidBrush(Color.LightPink)
#End Region

#Region "화면 초기화도우미 함수"
    ''' <summary>
    ''' The 분류명, 모델명 and 규격 check boxes show or hide their columns. The 규격 box controls both the
    ''' spec and the unit columns.
    ''' </summary>
    Private Sub setSpreadColumnVisible()
        Me.spread기간별입출고집계표.ActiveSheet.Columns(COL_LIST.상품분류명).Visible = Me.chk분류명.Checked
        Me.spread기간별입출고집계표.ActiveSheet.Columns(COL_LIST.상품모델명).Visible = Me.chk모델명.Checked
        Me.spread기간별입출고집계표.ActiveSheet.Columns(COL_LIST.상품규격).Visible = Me.chk규격.Checked
        Me.spread기간별입출고집계표.ActiveSheet.Columns(COL_LIST.상품단위).Visible = Me.chk규격.Checked
    End Sub

    ''' <summary>
    ''' Clears all rows, styles the headers and makes every column a locked, sortable text column.
    ''' Quantity columns then get the quantity number format, and the 기말재고 and 상품코드 columns are
    ''' hidden. Returns False after showing the error if any step throws.
    ''' </summary>
    Private Function initSpreadTitle() As Boolean
        Try
            '스프레드 초기화
            Me.spread기간별입출고집계표.ActiveSheet.RowCount = 0
            Dim typeString As New FarPoint.Win.Spread.CellType.TextCellType
            Dim typeStringNumber As New FarPoint.Win.Spread.CellType.NumberCellType
            ' Configures a numeric cell type through the shared helper. It is created here but not
            ' assigned to any column below.
            cls공통.setNumCellValue(typeStringNumber, 0)
            Dim typeStringQty As New FarPoint.Win.Spread.CellType.NumberCellType
            ' Quantity format used by the nine quantity columns set below. Columns not listed keep
            ' the text type set in the loop.
            cls공통.setNumCellValue_qty(typeStringQty, 0)

            '스프레드 초기화
            Me.spread기간별입출고집계표.ActiveSheet.RowHeader.DefaultStyle.CellType = typeString
            With Me.spread기간별입출고집계표.ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White

                Dim i As Integer

                ''기본적으로 다 잠그고
                For i = 0 To COL_LIST.COUNT - 1
                    .Columns(i).Locked = True
                    .Columns(i).AllowAutoSort = True
                    .Columns(i).Resizable = True
                    .Columns(i).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                    .Columns(i).ShowSortIndicator = False
                    .Columns(i).CellType = typeString
                    .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                Next


                '숫자필드 타입지정
                .Columns(COL_LIST.기초재고).CellType = typeStringQty
                .Columns(COL_LIST.입고수량).CellType = typeStringQty
                .Columns(COL_LIST.출고수량).CellType = typeStringQty
                .Columns(COL_LIST.기말재고).CellType = typeStringQty
                .Columns(COL_LIST.수리수량).CellType = typeStringQty
                .Columns(COL_LIST.교체수량).CellType = typeStringQty
                .Columns(COL_LIST.선출고수량).CellType = typeStringQty
                .Columns(COL_LIST.환입수량).CellType = typeStringQty
                .Columns(COL_LIST.미환입수량).CellType = typeStringQty


                '기말재고, 상품코드는 숨겨놓는다.
                .Columns(COL_LIST.기말재고).Visible = False
                .Columns(COL_LIST.상품코드).Visible = False

            End With
            ' Runs after the defaults so the current check-box states decide the visibility of the
            ' optional columns.
            setSpreadColumnVisible()

            cls공통.spread키재정의(spread기간별입출고집계표, False) '키정의 

        Catch ex As Exception
            disErrMsg(ScreenTitle, "오류가 발생되었습니다.", ex)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Defaults the period to the first of the working date's month through the working date
    ''' itself, so a working date of the 15th gives the 1st through the 15th. A caller-supplied
    ''' range replaces it. Search word and labels are cleared.
    ''' </summary>
    Private Sub initDialogItems()
        '기간 시작날짜, 종료날짜
        '기본적으로 실행일자의 1일부터-말일까지 
        dt시작일자.Value = Date.Parse(Format(g_작업환경.작업일자.Year, "0000") & "-" & _
                                              Format(g_작업환경.작업일자.Month, "00") & "-" & _
                                              Format(1, "00"))
        dt종료일자.Value = g_작업환경.작업일자

        ' The caller's end date is taken together with its start date. It is never checked on its
        ' own.
        If m_dt시작일자.Year <> 1 Then
            Me.dt시작일자.Value = m_dt시작일자
            Me.dt종료일자.Value = m_dt종료일자
        End If


        ed검색어.Text = ""

        lb자료개수.Text = "" '1건의 자료가 검색되었습니다.
        lb상품명.Text = ""
        lb상품규격.Text = ""
        Call setSpreadColumnVisible()
    End Sub

    ''' <summary>
    ''' Switches the four permission-controlled tools together. Other handlers test these Enabled
    ''' flags to decide whether their action may run.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        ToolbarsManager.Tools("상품별입출고내역").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("미리보기").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("인쇄").SharedProps.Enabled = bVal
    End Sub

    '사용자별 화면사용 권한 사용가능하도록 설정
    Private Sub setAuthority()
        enableAllButton(False) '우선 모든 버튼을 disable함.
        With m_사용권한
            ' The screen id is derived from ScreenTitle, so changing the title changes which
            ' permission record is read.
            .화면번호 = cls공통.getScrId(ScreenTitle) '사용자별 화면사용권한 DB생성 시 이용됨
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드 Then
                If .have거부권한 = True Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                ' View right enables only the drill-down tool.
                If .have조회권한 Then
                    '조회 관련 버튼 활성화
                    ToolbarsManager.Tools("상품별입출고내역").SharedProps.Enabled = True
                End If

                ' Print right covers Excel export, preview and print.
                If .have인쇄권한 Then
                    '인쇄 관련 버튼 활성화
                    ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    ToolbarsManager.Tools("미리보기").SharedProps.Enabled = True
                    ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
                End If

                If .have모든권한 Then
                    enableAllButton(True)
                End If

            End If
        End With
    End Sub

    ''' <summary>
    ''' Applies configured colours and fills the client code and name from m_str거래처코드 only when its
    ''' master record can be read. If no record is found, both fields stay empty and no automatic
    ''' search runs on activation. It also attaches the four print-document handlers, so it must run
    ''' only once per form.
    ''' </summary>
    Private Sub initFirst1() '초기 설정 및 이벤트 장착 
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

        '거래처코드/거래처명:
        ed거래처코드.Text = ""
        ed거래처명.Text = ""
        If m_str거래처코드 <> "" Then
            Dim cls As New cls거래처마스터("")

            cls.거래처코드 = m_str거래처코드
            If cls.read레코드() Then
                ed거래처코드.Text = cls.거래처코드
                ed거래처명.Text = cls.거래처명
            End If
        End If


        '인쇄 document 이벤트 연결
        With UltraPrintDocument1
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
            AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
        End With

    End Sub

    ''' <summary>
    ''' Order matters: permissions first, so the tools start disabled; then prefill and print
    ''' wiring; then the grid. The default dates and the check-box column visibility are applied
    ''' last. Returns False only when initSpreadTitle fails; exceptions from the other steps reach
    ''' the caller.
    ''' </summary>
    Private Function initForm() As Boolean
        initForm = True

        Me.Text = ScreenTitle

        Call setAuthority()  '사용자별 화면사용 권한 사용가능하도록 설정
        Call initFirst1()

        initForm = initSpreadTitle()
        If Not initForm Then Return initForm

        Call initDialogItems()


    End Function
#End Region

#Region "화면관리 도우미 Method들"
    ''' <summary>
    ''' Shows the product fields that getValueSpreadRow기간별입출고집계표 last copied into m_cls매입매출장.
    ''' </summary>
    Private Sub setDialogItems()

        lb상품명.Text = m_cls매입매출장.상품마스터.상품명
        lb상품규격.Text = m_cls매입매출장.상품마스터.상품규격
    End Sub

    ''' <summary>
    ''' Copies the given row's product code, name and spec from the grid into m_cls매입매출장. It returns
    ''' False only when the grid has no rows, and the row index is used as given.
    ''' </summary>
    Private Function getValueSpreadRow기간별입출고집계표(ByVal row As Integer) As Boolean
        getValueSpreadRow기간별입출고집계표 = True

        If spread기간별입출고집계표.ActiveSheet.RowCount <= 0 Then Return False

        With spread기간별입출고집계표.ActiveSheet
            m_cls매입매출장.상품코드 = cls공통.checknull(.Cells(row, COL_LIST.상품코드).Text)
            m_cls매입매출장.상품마스터.상품명 = cls공통.checknull(.Cells(row, COL_LIST.상품명).Text)
            m_cls매입매출장.상품마스터.상품규격 = cls공통.checknull(.Cells(row, COL_LIST.상품규격).Text)

        End With
    End Function

    ''' <summary>
    ''' Copies the client, grouping option, period and trimmed search word into m_cls검색조건, with
    ''' product code and stock kind cleared. It also stores the client code in m_str거래처코드, so later
    ''' link forms use the client of the last search.
    ''' </summary>
    Private Sub get검색조건()
        With m_cls검색조건

            .거래처코드 = ed거래처코드.Text
            m_str거래처코드 = .거래처코드
            .b상품별집계 = rb상품별.Checked
            .b제조사별집계 = rb제조사별.Checked
            .시작일자 = dt시작일자.Value
            .종료일자 = dt종료일자.Value
            .검색어 = Trim(ed검색어.Text)
            .상품코드 = ""
            .재고종류 = ""

        End With
    End Sub

    ''' <summary>
    ''' Returns the loader's Boolean result in an Object. A blank client only shows a warning and
    ''' the search still runs over all clients. On success the first row's product goes to the
    ''' labels and the count label is set. A failed load skips both, and an exception returns False
    ''' after the message.
    ''' </summary>
    Private Function process검색() As Object
        process검색 = True

        Try
            ' Each search resets the screen-saver start time, as do mouse moves and activation.
            g_작업환경.화면보호기_시작시간 = Now
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            get검색조건()

            If m_cls검색조건.거래처코드 = "" Then
                '거래처면 모두 검색이면 너무 커지므로 주의를 준다. 
                MsgBox("거래처를 지정하지 않으면 모든 자료가 검색됩니다.", MsgBoxStyle.Information)
            End If


            process검색 = m_cls매입매출장.loadSpread상품별AS집계표(ScreenTitle, StatusInfo, spread기간별입출고집계표, strFieldsArray, COL_LIST.COUNT, m_cls검색조건)

            ' Exit Try goes straight to the cursor reset below, leaving the labels and count as
            ' they were.
            If Not process검색 Then
                Exit Try
            End If

            If spread기간별입출고집계표.ActiveSheet.RowCount >= 1 Then
                getValueSpreadRow기간별입출고집계표(0)
                setDialogItems()
            End If

            lb자료개수.Text = Format(m_cls검색조건.n자료개수, "#,##0") ''1건의 자료가 검색되었습니다.

        Catch ex As Exception
            process검색 = False
            disErrMsg(ScreenTitle, "오류가 발생되었습니다.", ex)
        End Try

        ' Reached on every path, because the Catch does not rethrow, so the wait cursor is always
        ' cleared.
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Function


    ''' <summary>
    ''' Opens the product service-history form for the grid's active row with the current client and
    ''' period. It runs only while the drill-down tool is enabled, so view permission also applies
    ''' to double-click, Space and the menu item. An empty grid does nothing.
    ''' </summary>
    Private Sub process품목별AS내역()
        Try
            If ToolbarsManager.Tools("상품별입출고내역").SharedProps.Enabled = False Then Exit Sub
            Dim strProductID As String
            If spread기간별입출고집계표.ActiveSheet.RowCount > 0 Then
                strProductID = spread기간별입출고집계표.ActiveSheet.Cells(spread기간별입출고집계표.ActiveSheet.ActiveRowIndex, COL_LIST.상품코드).Text
            Else
                Exit Sub
            End If

            Dim objFrm As New ProductServiceHistoryForm
            objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
            objFrm.m_str거래처코드 = ed거래처코드.Text
            objFrm.m_str거래처명 = ed거래처명.Text
            objFrm.m_str상품코드 = strProductID
            objFrm.dt시작일자.Value = dt시작일자.Value
            objFrm.dt종료일자.Value = dt종료일자.Value
            ' Shown modeless, so several history forms can stay open at once.
            objFrm.Show()
        Catch ex As Exception
            disErrMsg(ScreenTitle, "오류가 발생되었습니다.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Bound to F7 and the 분류별집계표 menu item, which therefore have no effect.
    ''' </summary>
    Private Sub process분류별집계표()
    End Sub

    ''' <summary>
    ''' Saves the grid as an .xls file in the output folder. It requires the Excel tool to be
    ''' enabled and a valid licence key. The key check throws a message that differs for a missing
    ''' key and a wrong key, and the Catch below displays it.
    ''' </summary>
    Private Sub process엑셀파일로저장()
        Try
            If ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub

            If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
                Dim strMsg As String
                If g_작업환경.인증키 = "" Then
                    strMsg = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & _
                             "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    strMsg = "잘못된 인증키입니다." & vbCrLf & _
                             "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(strMsg)
            End If

            ' File name = output folder, title without "/", start date, end date and today's date
            ' in the short date format, joined by "_".
            Dim strFile As String = cls작업환경.출력문서폴더 & "\" & ScreenTitle.Replace("/", "") & "_" & _
                dt시작일자.Value.ToShortDateString & "_" & _
                dt종료일자.Value.ToShortDateString & "_" & _
                Date.Now.ToShortDateString & ".xls"
            With spread기간별입출고집계표
                Dim i As Integer
                ' Every sheet is unprotected before SaveExcel writes the file.
                For i = 0 To .Sheets.Count - 1
                    .Sheets(i).Protect = False
                Next
            End With
            ' Writes only custom column headers with the data.
            spread기간별입출고집계표.SaveExcel(strFile, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)
        Catch ex As Exception
            disErrMsg(ScreenTitle, "오류가 발생되었습니다.", ex)
        End Try
    End Sub

#End Region

#Region "인쇄 도우미함수 "
    ''' <summary>
    ''' Converts millimetres to print units through the shared helper. The result is an Integer, so
    ''' fractions of a unit are dropped.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        mm2unit = cls작업환경.mm2punit(mm)
    End Function

    Private Function unit2mm(ByVal unit As Double) As Integer
        unit2mm = cls작업환경.punit2mm(unit)
    End Function

#End Region

#Region "인쇄 event method"
    ''' <summary>
    ''' Runs at the start of each print or preview pass. It resets the page number and row cursor,
    ''' so a preview followed by a print starts from the first row both times, and it rebuilds the
    ''' data font from the current report settings.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As prn.PrintEventArgs) '인쇄 start
        With g_작업환경  '페이지 설정이 mm단위이므로 unit으로 변환.
            ' Report margins are stored in millimetres, hence the conversion.
            base_x = mm2unit(.일반보고서_여백_왼쪽)
            base_y = mm2unit(.일반보고서_여백_위쪽)
        End With

        page_no = 1
        current_row = 0 '첫 페이지에 출력할 현재 row는 첫줄 이다. 

        FSIZE_자료 = g_작업환경.일반보고서_자료글꼴_크기
        font자료 = New Font(g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)
    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As prn.PrintEventArgs) '인쇄가 끝났을 때
    End Sub

    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As prn.QueryPageSettingsEventArgs)
        '안씀.
    End Sub

    ''' <summary>
    ''' Called once per physical page. Each call draws the title, the client/count and period line,
    ''' the column headings, as many data rows from current_row as fit, and the footer. It then sets
    ''' HasMorePages from the rows left and the chosen page range.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As prn.PrintPageEventArgs)
        '인쇄 로직 in page
        Dim current_page As Integer = e.PageSettings.PrinterSettings.PrintRange '인쇄범위
        Dim from_page As Integer = e.PageSettings.PrinterSettings.FromPage
        Dim to_page As Integer = e.PageSettings.PrinterSettings.ToPage

        If Not e.PageSettings.Color Then '흑백 인쇄인경우.
            demoBrush = New SolidBrush(Color.LightGray)
        End If


        Dim x As Single
        Dim y As Single

        Dim str As String
        Dim size As SizeF
다음페이지:
        e.Graphics.Clear(Color.White)

        With spread기간별입출고집계표.ActiveSheet
            ' And binds tighter than Or, but the parentheses make the test (all pages, or some
            ' pages with page_no still within ToPage) and rows remain. If it fails, nothing is
            ' drawn and only HasMorePages is set.
            If (current_page = prn.PrintRange.AllPages Or _
                current_page = prn.PrintRange.SomePages And _
                page_no <= to_page) And _
                current_row < .RowCount Then


                ' Portrait layout area in millimetres, measured from base_x/base_y.
                Dim mm_width As Double = 196
                Dim mm_height As Double = 263

                '제목출력,
                x = base_x + mm2unit(mm_width / 2) '세로출력인 경우 
                y = base_y + mm2unit(1)
                Dim point As New PointF(x, y)
                Dim strtitle As String = ScreenTitle
                size = e.Graphics.MeasureString(strtitle, font제목)
                point.X = x - size.Width / 2 '가운데정렬로 출력
                e.Graphics.DrawString(strtitle, font제목, brush, point.X, point.Y)

                '거래처정보 
                x = base_x + mm2unit(1)
                y = base_y + mm2unit(10)
                point.X = x
                point.Y = y
                ' Joins whichever of client name(code) and search word are present, then the
                ' record count, with ", " between parts.
                str = ""
                If Trim(ed거래처명.Text) <> "" Then
                    If str <> "" Then str = str & ", "
                    str = str & "거래처명: " & Trim(ed거래처명.Text) & "(" & Trim(ed거래처코드.Text) & ")"
                End If
                If m_cls검색조건.검색어 <> "" Then
                    If str <> "" Then str = str & ", "
                    str = str & "검색어: " & m_cls검색조건.검색어
                End If


                '자료수
                If str <> "" Then str = str & ", "
                str = str & "자료 개수: " & Format(m_cls검색조건.n자료개수, "#,##0") & "개"
                e.Graphics.DrawString(str, font거래처, brush, point.X, point.Y)

                '기간 
                str = "기간: " & m_cls검색조건.시작일자.ToShortDateString & "부터 "
                str = str & m_cls검색조건.종료일자.ToShortDateString & "까지 "

                size = e.Graphics.MeasureString(str, font거래처)
                x = (base_x + mm2unit(mm_width)) - size.Width
                point.X = x
                e.Graphics.DrawString(str, font거래처, brush, point.X, point.Y)
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''

                '다음줄로 
                y = point.Y + mm2unit(FSIZE_거래처)

                y = y + mm2unit(0.5)
                x = base_x
                Dim x_end As Single = x + mm2unit(mm_width)
                Dim y_end As Single = y
                e.Graphics.DrawLine(pen, x, y, x_end, y_end)


                ''data head 출력
                y = y + mm2unit(1) 'spacing
                ' Twelve printed columns. For the nine quantity columns, aLeft is the right edge
                ' in mm where the value ends. aRight holds the left edge of the three text
                ' columns, and its fourth entry (99) bounds the third, so 상품명 runs from 40 to 99
                ' mm and 기초 ends at 108 mm.
                Dim sCaptions() As String = {"분류명", "제조사", "상품명", "기초", "입고", "출고", "전환", "수리", "교체", "선출고", "환입", "미환입"}
                Dim aLeft() As Double = {8, 30, 49, 108, 119, 130, 141, 151, 162, 173, 184, 195} '문자열 x 시작위치 
                Dim aRight() As Double = {1, 21, 40, 99}
                Dim cn As Integer
                For cn = 0 To UBound(aLeft)
                    str = sCaptions(cn)
                    ' Columns 1–3 are left-aligned at aRight. The others are right-aligned by
                    ' subtracting the measured width from aLeft.
                    Select Case cn + 1
                        Case 1, 2, 3
                            '정렬 
                            x = base_x + mm2unit(aRight(cn))
                        Case Else
                            size = e.Graphics.MeasureString(str, font자료타이틀)
                            x = (base_x + mm2unit(aLeft(cn))) - size.Width
                    End Select
                    e.Graphics.DrawString(str, font자료타이틀, brush, x, y)
                Next
                'head와 자료사이 간격
                y = y + mm2unit(3.3)
                y = y + mm2unit(1) 'spacing 
                y_end = y ' 이해하기 쉽도록 다시 대입.
                x = base_x
                e.Graphics.DrawLine(pen, x, y, x_end, y_end)

                '자료출력 start 
                y = y + mm2unit(0.5) '선과 첫줄과의 간격 조금 

                ' The row count is whole data lines between start_y and the bottom limit. end_y is
                ' then pulled up to that whole number of lines; for example, 1000 units at a
                ' data_step of 37 gives 27 rows and end_y = start_y + 999.
                start_y = y
                end_y = base_y + mm2unit(mm_height)
                data_step = mm2unit(FSIZE_자료 + 0.5)
                Dim rows As Integer = (end_y - start_y) \ data_step '한 page의 출력가능행 수
                end_y = start_y + (rows * data_step)

                '자료 끝줄 line
                x = base_x
                y = end_y
                x_end = base_x + mm2unit(mm_width)
                y_end = y
                e.Graphics.DrawLine(pen, x, y, x_end, y_end)

                '상호와 회사정보
                y = y + mm2unit(0.5)
                x = base_x + mm2unit(1)
                str = g_작업환경.회사정보.상호
                ' When the licence check fails or the business-number prefix equals
                ' cls환경설정.getZero3, the left footer text is replaced by the string from
                ' GetDecodedManSangTable. The same string is also drawn twice in the large demo
                ' font at fixed offsets from the top margin.
                If Not (g_작업환경.환경설정.valid인증키(g_작업환경)) Or _
                    Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3 Then
                    str = cls환경설정.GetDecodedManSangTable
                    e.Graphics.DrawString(str, fontDemo, demoBrush, base_x, base_y + 292.25!)
                    e.Graphics.DrawString(str, fontDemo, demoBrush, base_x, base_y + 876.75!)
                End If

                e.Graphics.DrawString(str, font상호, brush, x, y)
                'page no
                x = base_x + mm2unit(mm_width)
                ' Program name and version, the current time in the universal sortable format with
                ' its trailing "Z" removed, and the page number.
                str = Application.ProductName & "(" & Application.ProductVersion & ")" & _
                              "  " & Now.ToString("u").Replace("Z", "") & _
                              "  Page: " & Format(page_no, "#,##0")
                size = e.Graphics.MeasureString(str, font페이지)
                x = x - size.Width
                e.Graphics.DrawString(str, font페이지, brush, x, y)

                x = base_x + mm2unit(1)
                y = start_y
                Dim i As Integer
                Dim y_temp As Single
                Dim y_max As Integer

                Dim r As Integer, cnt As Integer = 0

                ' end_y is a whole number of data_step units above start_y, so this gives the same
                ' row count as the integer division above.
                rows = CInt((end_y - start_y) / data_step) '한 page의 출력가능행 수
                y_temp = y
                ' Each pass prints one grid row across all twelve columns. Wrapped text columns
                ' push y_max down, and the next row starts one data_step below the lowest line
                ' drawn. The loop ends when the page's row quota is used, the grid runs out or y
                ' reaches end_y.
                While cnt < rows '한페이지에 포함된 행수는.....
                    If current_row >= .RowCount Then
                        Exit While
                    End If
                    ' Every column of the row starts from the same y. Only wrapped text moves
                    ' below it.
                    y_temp = y '옆 column에서 증분된 y값 반영
                    y_max = y '이번줄에서 가장 큰 y값을 검색하는 변수
                    For cn = 0 To UBound(aLeft) '
                        y = y_temp
                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        Select Case cn + 1
                            Case 1, 2, 3 '텍스트 필드인경우 멀티라인 처리
                                '멀티라인 출력
                                x = base_x + mm2unit(aRight(cn))
                                x_end = base_x + mm2unit(aRight(cn + 1))
                                '자료 취득
                                Select Case cn + 1
                                    Case 1
                                        str = Trim(cls공통.checknull(.Cells(current_row, COL_LIST.상품분류명).Text))
                                    Case 2
                                        str = Trim(cls공통.checknull(.Cells(current_row, COL_LIST.상품제조사).Text))
                                    Case 3
                                        str = Trim(cls공통.checknull(.Cells(current_row, COL_LIST.상품명).Text))
                                End Select

                                ' Wraps an over-wide text cell. The loop finds the first character
                                ' at which the text no longer fits, draws the part before it, and
                                ' continues on the next line with the rest. For example, if 5 of 7
                                ' characters fit, it draws 5 here and the DrawString after the
                                ' Select draws the last 2 one data_step lower.
                                While True '멀티라인 처리, 출력영역 초과되면 다음행으로 이동하여 출력될 때까지 루프
                                    '멀티라인체크,  
                                    size = e.Graphics.MeasureString(str, font자료)
                                    Dim str2 As String = ""
                                    If size.Width > (x_end - x) Then
                                        For i = 1 To str.Length
                                            str2 = str2 & Mid(str, i, 1)
                                            size = e.Graphics.MeasureString(str2, font자료)
                                            If size.Width > (x_end - x) Then
                                                str2 = Mid(str, i)
                                                str = Mid(str, 1, i - 1)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    ' An empty remainder means the current piece fits. It is drawn
                                    ' by the DrawString after the Select, not here.
                                    If str2 = "" Then Exit While '아래줄에 출력할 자료 없는 경우 무시 
                                    e.Graphics.DrawString(str, font자료, brush, x, y)
                                    str = str2 '아래줄 출력용 문자열 대입
                                    y = y + data_step '다음줄의  y좌표 계산                                        
                                End While
                            Case Else
                                Select Case cn + 1
                                    ''수량숫자포맷
                                    Case 4
                                        ' Quantity columns are parsed with checknull(..., "D") and
                                        ' CDbl, then formatted with the shared quantity formatter
                                        ' before being right-aligned.
                                        str = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(.Cells(current_row, COL_LIST.기초재고).Text, "D")))
                                    Case 5
                                        str = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(.Cells(current_row, COL_LIST.입고수량).Text, "D")))
                                    Case 6
                                        str = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(.Cells(current_row, COL_LIST.출고수량).Text, "D")))
                                    Case 7
                                        str = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(.Cells(current_row, COL_LIST.정상전환).Text, "D")))
                                    Case 8
                                        str = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(.Cells(current_row, COL_LIST.수리수량).Text, "D")))
                                    Case 9
                                        str = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(.Cells(current_row, COL_LIST.교체수량).Text, "D")))
                                    Case 10
                                        str = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(.Cells(current_row, COL_LIST.선출고수량).Text, "D")))
                                    Case 11
                                        str = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(.Cells(current_row, COL_LIST.환입수량).Text, "D")))
                                    Case 12
                                        str = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(.Cells(current_row, COL_LIST.미환입수량).Text, "D")))
                                End Select
                                size = e.Graphics.MeasureString(str, font자료)
                                x = base_x + mm2unit(aLeft(cn)) - size.Width
                                x_end = base_x + mm2unit(aLeft(cn))
                        End Select
                        e.Graphics.DrawString(str, font자료, brush, x, y)

                        ' Keeps the lowest line reached by any column of this row, so the next row
                        ' clears all wrapped lines.
                        If y > y_max Then y_max = y

                    Next

                    cnt = cnt + 1
                    current_row = current_row + 1
                    y = y_max
                    y = y + data_step
                    ' An extra blank data line after every fifth row, for example after rows 5 and
                    ' 10 of a page.
                    If cnt Mod 5 = 0 Then
                        y = y + data_step '매 5줄마다 한페이지에 한줄 더 출력
                    End If

                    ' Rows with wrapped text use more than one data line, so the page can fill
                    ' before cnt reaches rows.
                    If y >= end_y Then
                        Exit While
                    End If
                End While

            End If
            ' No more pages once every row is printed, or once a Some Pages range has reached its
            ' ToPage.
            If current_row >= .RowCount Then
                e.HasMorePages = False
            Else
                If (current_page = prn.PrintRange.SomePages And page_no >= to_page) Then
                    e.HasMorePages = False
                Else
                    e.HasMorePages = True
                End If
            End If
            ' page_no counts pages laid out, including skipped ones. For a From page of 3, pages 1
            ' and 2 are laid out, cleared and replaced by the next page on the same sheet, and
            ' page 3 (page_no becomes 4) is the first one kept.
            page_no = page_no + 1
            ' A page before from_page is laid out only to use up its rows; it is cleared and the next
            ' page is drawn on the same sheet.
            If current_page = prn.PrintRange.SomePages And page_no <= from_page Then
                e.Graphics.Clear(Color.White)
                If e.HasMorePages Then GoTo 다음페이지
            End If
        End With


    End Sub

    ''' <summary>
    ''' Prepares the shared print document and then either prints it after the print dialog is
    ''' accepted or shows it in the maximized preview dialog. Both paths need the 인쇄 tool enabled,
    ''' so the preview tool is also blocked without it.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        Try
            If ToolbarsManager.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub

            Dim b인쇄 As Boolean = False
            With Me.UltraPrintDocument1
                .DocumentName = ScreenTitle
                ''프린터이름은 설정값과 일치하는 경우만 지정=>그렇지않으면 system 기본값 사용
                If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then
                    .PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명
                End If
                'set page settings 
                With .DefaultPageSettings
                    .Landscape = False '세로방향 출력 
                    ' Colour printing follows the printer's capability. PrintPage switches the
                    ' demo brush to gray when colour is off.
                    .Color = .PrinterSettings.SupportsColor
                End With

                If Not b미리보기 Then
                    With Me.PrintDialog1
                        ' Lets the user pick a From/To page range, which PrintPage reads through
                        ' PrinterSettings.
                        .AllowSomePages = True
                        .Document = Me.UltraPrintDocument1
                        If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                            b인쇄 = True
                        End If
                    End With
                End If
                If b인쇄 Then
                    .Print()
                End If
            End With


            ' The preview renders through the same BeginPrint/PrintPage handlers, so it restarts
            ' from the first row.
            If b미리보기 Then '미리보기
                With Me.PrintPreviewDialog1
                    .WindowState = FormWindowState.Maximized
                    .Document = Me.UltraPrintDocument1
                    .ShowDialog()
                End With
            End If
        Catch ex As Exception
            disErrMsg(ScreenTitle, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
#End Region

#Region "화면닫기"
    Private Sub process닫기()
        Me.Close()
    End Sub
#End Region

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

        '초기화 코드를 InitializeComponent() 호출 뒤에 추가하십시오.
    End Sub

    ''' <summary>
    ''' Clears this screen's work status when the form closes. Deactivate and Activated make the
    ''' same update.
    ''' </summary>
    Private Sub frm5800_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '화면 작업상태 update
        cls작업상태.update작업상태(ScreenTitle, "")
    End Sub

    Private Sub frm5800_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        '화면 작업상태 update
        cls작업상태.update작업상태(ScreenTitle, "")
    End Sub

    ''' <summary>
    ''' Any mouse movement over the form resets the screen-saver start time.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Now
    End Sub

    ''' <summary>
    ''' Lets frm5800_Activated do its one-time setup only on the first activation.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    Private Sub frm5800_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        '화면 작업상태 update
        cls작업상태.update작업상태(ScreenTitle, "")
        ' On first activation only: maximize, optionally switch the search-word box to Hangul
        ' input, and search at once if initFirst1 found a client. Focus then goes to the grid when
        ' it has rows, otherwise to the search word or client name.
        If Me.m_bFirstRun Then
            Me.m_bFirstRun = False

            '화면크기 최대화
            Call cls공통.setMaximize(Me)

            '한글ime 동작 선택.   
            If g_작업환경.b한글IME Then
                ed검색어.ImeMode = System.Windows.Forms.ImeMode.Hangul
            End If

            If Trim(ed거래처코드.Text) <> "" Then
                process검색()
                If spread기간별입출고집계표.ActiveSheet.RowCount > 0 Then
                    spread기간별입출고집계표.Focus()
                Else
                    ed검색어.Focus()
                End If
            Else
                '초기 포커스 지정
                ed거래처명.Focus()

            End If
        End If

    End Sub

    ''' <summary>
    ''' m_bDoEvents is set to True only after initForm succeeds. On failure or exception the error
    ''' flag is set and the form closes.
    ''' </summary>
    Private Sub frm5800_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_bDoEvents = False
            If Not initForm() Then
                m_b오류발생 = True
                Me.Close()
                Exit Sub
            End If
            m_bDoEvents = True

        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(ScreenTitle, "오류가 발생되었습니다.", ex)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Moving to another cell copies the new row's product into m_cls매입매출장 and refreshes the
    ''' product labels.
    ''' </summary>
    Private Sub spread기간별입출고집계표_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread기간별입출고집계표.LeaveCell
        Try
            If m_bDoEvents = False Then Exit Sub
            g_작업환경.화면보호기_시작시간 = Now
            If getValueSpreadRow기간별입출고집계표(e.NewRow) Then
                setDialogItems()
            End If

        Catch ex As Exception
            disErrMsg(ScreenTitle, "오류가 발생되었습니다.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Double-click copies the clicked row and opens its service history. The history form reads
    ''' the active row, which the click normally makes the clicked one.
    ''' </summary>
    Private Sub spread기간별입출고집계표_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread기간별입출고집계표.CellDoubleClick
        Try
            If m_bDoEvents = False Then Exit Sub
            If getValueSpreadRow기간별입출고집계표(e.Row) Then
                process품목별AS내역()
            End If
        Catch ex As Exception
            disErrMsg(ScreenTitle, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Keys are ignored while the grid is empty, so Escape, F7 and F9 act from the grid only when
    ''' it has rows.
    ''' </summary>
    Private Sub spread기간별입출고집계표_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread기간별입출고집계표.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            If spread기간별입출고집계표.ActiveSheet.RowCount <= 0 Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Escape
                    process닫기()
                Case Keys.F7
                    process분류별집계표()
                Case Keys.F9
                    process인쇄()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenTitle, "오류가 발생되었습니다.", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Space opens the active row's service history. It is handled on key-up.
    ''' </summary>
    Private Sub spread기간별입출고집계표_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread기간별입출고집계표.KeyUp
        Try
            If m_bDoEvents = False Then Exit Sub
            If spread기간별입출고집계표.ActiveSheet.RowCount <= 0 Then Exit Sub

            Select Case e.KeyValue
                Case Keys.Space
                    process품목별AS내역()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenTitle, "오류가 발생되었습니다.", ex)
        End Try
    End Sub

    Private Sub frm4100_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                Case Keys.F7
                    process분류별집계표()
                Case Keys.F9
                    process인쇄()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenTitle, "오류가 발생되었습니다.", ex)
        End Try
    End Sub

    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                Case Keys.F7
                    process분류별집계표()
                Case Keys.F9
                    process인쇄()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenTitle, "오류가 발생되었습니다.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Enter in the search-word box runs the search with the current conditions.
    ''' </summary>
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Enter
                    process검색()
                Case Keys.F7
                    process분류별집계표()
                Case Keys.F9
                    process인쇄()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenTitle, "오류가 발생되었습니다.", ex)
        End Try
    End Sub

#Region "Toolbar Events"
    ''' <summary>
    ''' Each menu item does nothing until loading has finished.
    ''' </summary>
    Private Sub pm상품별입출고현황_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm상품별입출고현황.Click
        If m_bDoEvents = False Then Exit Sub
        process품목별AS내역()
    End Sub
    Private Sub pm분류별집계표_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm분류별집계표.Click
        If m_bDoEvents = False Then Exit Sub
        process분류별집계표()
    End Sub
    Private Sub pm인쇄_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm인쇄.Click
        If m_bDoEvents = False Then Exit Sub
        process인쇄()
    End Sub
    Private Sub pm닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm닫기.Click
        If m_bDoEvents = False Then Exit Sub
        process닫기()
    End Sub

    Private Sub chk모델명_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk모델명.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        setSpreadColumnVisible()
    End Sub

    Private Sub chk분류명_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk분류명.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Call setSpreadColumnVisible()
    End Sub

    Private Sub chk규격_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk규격.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Call setSpreadColumnVisible()
    End Sub

    Private Sub chk금액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub
        Call setSpreadColumnVisible()
    End Sub

    ''' <summary>
    ''' Runs the search with the current on-screen conditions.
    ''' </summary>
    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub
#End Region

#Region "화면연결 process methods"

    ''' <summary>
    ''' The link forms below all receive this screen's id as caller and are shown modeless. Those
    ''' that take a client resolve m_str거래처코드 through the client master and pass nothing if the code
    ''' is empty or unknown.
    ''' </summary>
    Private Sub process거래처정보관리()
        Dim objFrm As New ClientMasterForm()

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)

        objFrm.Show()
    End Sub

    Private Sub process거래처외상잔액()
        Dim objFrm As New BalanceReceivableForm

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
        objFrm.Show()
    End Sub

    ''' <summary>
    ''' Passes code, name and trade name when the client record is read, otherwise an empty client
    ''' code.
    ''' </summary>
    Private Sub process거래처원장()
        Dim objFrm As New ClientLedgerForm(False)

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
        objFrm.m_str거래처코드 = ""
        Dim cls거래처마스터 As New cls거래처마스터(ScreenTitle)
        cls거래처마스터.거래처코드 = m_str거래처코드
        If cls거래처마스터.거래처코드 <> "" Then
            If cls거래처마스터.read레코드 Then
                objFrm.m_str거래처코드 = cls거래처마스터.거래처코드
                objFrm.m_str거래처명 = cls거래처마스터.거래처명
                objFrm.m_str거래처상호 = cls거래처마스터.상호
            End If
        End If

        objFrm.Show()
    End Sub

    ''' <summary>
    ''' The account ledger takes the client as one string "name=code" and is given no account
    ''' subject.
    ''' </summary>
    Private Sub process계정별원장()
        Dim objFrm As New DialogForm3070

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
        objFrm.m_str거래처 = ""
        Dim cls거래처마스터 As New cls거래처마스터(ScreenTitle)
        cls거래처마스터.거래처코드 = m_str거래처코드
        If cls거래처마스터.거래처코드 <> "" Then
            If cls거래처마스터.read레코드 Then
                objFrm.m_str거래처 = cls거래처마스터.거래처명 & "=" & cls거래처마스터.거래처코드
            End If
        End If

        objFrm.m_dt시작일자 = Me.dt시작일자.Value
        objFrm.m_dt종료일자 = dt종료일자.Value
        objFrm.m_str계정과목 = ""
        objFrm.Show()
    End Sub

    Private Sub process세금계산서발행내역()
        Dim objFrm As New ElectronicDocumentForm

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
        objFrm.Show()
    End Sub

    Private Sub process영업사원별거래처외상잔액()
        Dim objFrm As New DialogForm5330

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
        objFrm.Show()
    End Sub

    Private Sub process거래처별매입매출집계표()
        Dim objFrm As New DialogForm5600

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
        objFrm.m_dt시작일자 = Me.dt시작일자.Value
        objFrm.m_dt종료일자 = Me.dt종료일자.Value
        objFrm.Show()
    End Sub

    Private Sub process거래처별매출손익집계표()
        Dim objFrm As New DialogForm5602

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
        objFrm.m_dt시작일자 = Me.dt시작일자.Value
        objFrm.m_dt종료일자 = Me.dt종료일자.Value
        objFrm.Show()
    End Sub

    Private Sub process거래처별매입매출내역()
        Dim objFrm As New CustomerRecentTradesForm

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
        objFrm.m_str거래처코드 = ""
        Dim cls거래처마스터 As New cls거래처마스터(ScreenTitle)
        cls거래처마스터.거래처코드 = m_str거래처코드
        If cls거래처마스터.거래처코드 <> "" Then
            If cls거래처마스터.read레코드 Then
                objFrm.m_str거래처코드 = cls거래처마스터.거래처코드
                objFrm.m_str거래처명 = cls거래처마스터.거래처명
            End If
        End If

        objFrm.Show()
    End Sub

    Private Sub process영업사원별매입매출집계표()
        Dim objFrm As New DialogForm5620

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
        objFrm.m_dt시작일자 = Me.dt시작일자.Value
        objFrm.m_dt종료일자 = Me.dt종료일자.Value
        objFrm.Show()
    End Sub

    Private Sub process영업사원별매출손익집계표()
        Dim objFrm As New DialogForm5630

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
        objFrm.m_dt시작일자 = Me.dt시작일자.Value
        objFrm.m_dt종료일자 = Me.dt종료일자.Value
        objFrm.Show()
    End Sub

    Private Sub process거래처별상품별집계표()
        Dim objFrm As New DialogForm5700

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
        objFrm.m_str거래처코드 = ""
        Dim cls거래처마스터 As New cls거래처마스터(ScreenTitle)
        cls거래처마스터.거래처코드 = m_str거래처코드
        If cls거래처마스터.거래처코드 <> "" Then
            If cls거래처마스터.read레코드 Then
                objFrm.m_str거래처코드 = cls거래처마스터.거래처코드
                objFrm.m_str거래처명 = cls거래처마스터.거래처명
            End If
        End If

        objFrm.m_dt시작일자 = dt시작일자.Value
        objFrm.m_dt종료일자 = dt종료일자.Value
        objFrm.Show()
    End Sub

    ''' <summary>
    ''' Unlike the other links, it uses the month start through the working date rather than this
    ''' form's period.
    ''' </summary>
    Private Sub process거래처별상품별거래내역()
        Dim objFrm As New DialogForm5710

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
        objFrm.m_str거래처코드 = ""
        Dim cls거래처마스터 As New cls거래처마스터(ScreenTitle)
        cls거래처마스터.거래처코드 = m_str거래처코드
        If cls거래처마스터.거래처코드 <> "" Then
            If cls거래처마스터.read레코드 Then
                objFrm.m_str거래처코드 = cls거래처마스터.거래처코드
                objFrm.m_str거래처명 = cls거래처마스터.거래처명
            End If
        End If
        objFrm.m_str상품코드 = ""
        objFrm.m_dt시작일자 = CDate(cls공통.getStr월초(g_작업환경.작업일자))
        objFrm.m_dt종료일자 = g_작업환경.작업일자
        objFrm.Show()
    End Sub

    Private Sub process거래처별위수탁상품집계표()
        Dim objFrm As New DialogForm5720

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
        objFrm.m_str거래처코드 = ""
        Dim cls거래처마스터 As New cls거래처마스터(ScreenTitle)
        cls거래처마스터.거래처코드 = m_str거래처코드
        If cls거래처마스터.거래처코드 <> "" Then
            If cls거래처마스터.read레코드 Then
                objFrm.m_str거래처코드 = cls거래처마스터.거래처코드
                objFrm.m_str거래처명 = cls거래처마스터.거래처명
            End If
        End If

        objFrm.m_dt시작일자 = dt시작일자.Value
        objFrm.m_dt종료일자 = dt종료일자.Value
        objFrm.Show()
    End Sub

    ''' <summary>
    ''' Opens a new instance of this same form. Only the client code is passed, and that instance's
    ''' initFirst1 looks the name up again.
    ''' </summary>
    Private Sub process거래처별상품별AS집계표()
        Dim objFrm As New ProductAsSummaryForm2

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
        objFrm.m_str거래처코드 = ""
        Dim cls거래처마스터 As New cls거래처마스터(ScreenTitle)
        cls거래처마스터.거래처코드 = m_str거래처코드
        If cls거래처마스터.거래처코드 <> "" Then
            If cls거래처마스터.read레코드 Then
                objFrm.m_str거래처코드 = cls거래처마스터.거래처코드
            End If
        End If

        objFrm.m_dt시작일자 = dt시작일자.Value
        objFrm.m_dt종료일자 = dt종료일자.Value
        objFrm.Show()
    End Sub

    Private Sub process상품정보관리()
        Dim objFrm As New ProductMasterForm()

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)

        objFrm.Show()
    End Sub

    Private Sub process상품별입출고집계표()
        Dim objFrm As New DialogForm4200

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
        objFrm.m_dt시작일자 = dt시작일자.Value
        objFrm.m_dt종료일자 = dt종료일자.Value
        objFrm.Show()
    End Sub

    Private Sub process상품별매출손익집계표()
        Dim objFrm As New ItemSearchForm

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
        objFrm.m_dt시작일자 = dt시작일자.Value
        objFrm.m_dt종료일자 = dt종료일자.Value
        objFrm.Show()
    End Sub

    Private Sub process상품별AS집계표()
        Dim objFrm As New ProductAsSummaryForm

        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
        objFrm.m_dt시작일자 = dt시작일자.Value
        objFrm.m_dt종료일자 = dt종료일자.Value
        objFrm.Show()
    End Sub


#End Region

    ''' <summary>
    ''' Dispatches toolbar tools by key. The first five keys are this form's own tools, and the rest
    ''' are shared menu keys from clsMenuKey that open related forms.
    ''' </summary>
    Private Sub ToolbarsManager_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.Tool.Key
                Case "상품별입출고내역"
                    process품목별AS내역()
                Case "엑셀파일로저장"
                    process엑셀파일로저장()
                Case "미리보기"
                    process인쇄(True)
                Case "인쇄"
                    Call process인쇄()
                Case "닫기"
                    process닫기()

                Case clsMenuKey.거래처정보관리
                    process거래처정보관리()
                Case clsMenuKey.거래처외상잔액
                    process거래처외상잔액()
                Case clsMenuKey.거래처원장
                    process거래처원장()
                Case clsMenuKey.계정별원장
                    process계정별원장()

                Case clsMenuKey.세금계산서발행내역
                    process세금계산서발행내역()
                Case clsMenuKey.거래처별매입매출집계표
                    process거래처별매입매출집계표()
                Case clsMenuKey.거래처별매출손익집계표
                    process거래처별매출손익집계표()
                Case clsMenuKey.거래처별매입매출내역
                    process거래처별매입매출내역()
                Case clsMenuKey.거래처별상품별집계표
                    process거래처별상품별집계표()
                Case clsMenuKey.거래처별상품별거래내역
                    process거래처별상품별거래내역()
                Case clsMenuKey.거래처별위수탁상품집계표
                    process거래처별위수탁상품집계표()
                Case clsMenuKey.거래처별상품별AS집계표
                    process거래처별상품별AS집계표()
                Case clsMenuKey.영업사원별거래처외상잔액
                    process영업사원별거래처외상잔액()
                Case clsMenuKey.영업사원별매입매출집계표
                    process영업사원별매입매출집계표()
                Case clsMenuKey.영업사원별매출손익집계표
                    process영업사원별매출손익집계표()
                Case clsMenuKey.상품정보관리
                    process상품정보관리()
                Case clsMenuKey.상품별입출고집계표
                    process상품별입출고집계표()
                Case clsMenuKey.상품별매출손익집계표
                    process상품별매출손익집계표()
                Case clsMenuKey.상품별AS집계표
                    process상품별AS집계표()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenTitle, "오류가 발생되었습니다.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Enter moves focus from start date to end date, and from there to the search word.
    ''' </summary>
    Private Sub dt시작일자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt시작일자.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Enter
                dt종료일자.Focus()
            Case Keys.Escape
                process닫기()
        End Select
    End Sub

    Private Sub dt종료일자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt종료일자.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Enter
                ed검색어.Focus()
            Case Keys.Escape
                process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' Enter opens the modal client search with the typed name. On a pick it fills name and code
    ''' and sets m_str거래처코드, but does not search. The dialog is disposed whether or not a client was
    ''' chosen. Up/Down keys move focus.
    ''' </summary>
    Private Sub ed거래처명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed거래처명.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    process닫기()
                Case Keys.Enter
                    Dim strName As String
                    strName = Trim(cls공통.checknull(ed거래처명.Text))
                    If strName = "" Then
                        MsgBox("찾으려는 거래처에 대한 검색어가 필요합니다.", MsgBoxStyle.Information)
                    Else
                        Dim objFrm As New CustomerSearchForm("")
                        objFrm.m_strCallerID = cls공통.getScrId(ScreenTitle)
                        objFrm.m_str거래처명 = strName
                        objFrm.m_str전표종류 = ""
                        objFrm.ShowDialog()
                        If objFrm.m_bSelected Then
                            ed거래처명.Text = objFrm.m_str거래처명
                            ed거래처코드.Text = objFrm.m_str거래처코드
                            m_str거래처코드 = objFrm.m_str거래처코드
                            ed검색어.Focus()
                        End If
                        objFrm.Dispose()
                    End If
                Case Keys.Down, Keys.PageDown
                    dt시작일자.Focus()
                Case Keys.PageUp, Keys.Up
                    If btn검색.Enabled Then
                        btn검색.Focus()
                    Else
                        ed검색어.Focus()
                    End If
            End Select

        Catch ex As Exception
            disErrMsg(ScreenTitle, "오류가 발생되었습니다.", ex)
        End Try
    End Sub

End Class
