Option Explicit On

Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinListBar
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Infragistics.Win.Printing


Partial Public Class ClientLedgerForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lb거래건수 As System.Windows.Forms.Label
    Friend WithEvents spread거래처원장 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ed적요 As System.Windows.Forms.TextBox
    Friend WithEvents lb외상매출잔액 As System.Windows.Forms.Label
    Friend WithEvents chk외상매입 As System.Windows.Forms.CheckBox
    Friend WithEvents chk외상매출 As System.Windows.Forms.CheckBox
    Friend WithEvents lb외상매입잔액 As System.Windows.Forms.Label
    Friend WithEvents lb외상잔액 As System.Windows.Forms.Label
    Friend WithEvents lb카드외상매출잔액 As System.Windows.Forms.Label
    Friend WithEvents chk카드외상매출 As System.Windows.Forms.CheckBox
    Friend WithEvents ed거래처명 As System.Windows.Forms.TextBox
    Friend WithEvents ucb전표종류 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents chk잔액분리인쇄 As System.Windows.Forms.CheckBox
    Friend WithEvents chk합계금액 As System.Windows.Forms.CheckBox
    Friend WithEvents chk품목포함 As System.Windows.Forms.CheckBox
    Friend WithEvents chk비고포함 As System.Windows.Forms.CheckBox
    Friend WithEvents lb여신한도액 As System.Windows.Forms.Label

    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents chk누계인쇄 As System.Windows.Forms.CheckBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents spread거래처원장_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pm전표수정 As System.Windows.Forms.MenuItem
    Friend WithEvents pm전표조회 As System.Windows.Forms.MenuItem
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton

    ''' <summary>
    ''' Screen key passed to every data-access class this form creates (ledger, customer master,
    ''' credit limit, expected collections) and to disErrMsg when reporting errors.
    ''' </summary>
    Public Const ScreenId As String = "5310-거래처원장"

    ' 그리드의 열 순서(COL_LIST)대로 loadSpread거래처원장이 읽는 필드명
    Public strFieldArray() As String = {"거래일자", "전표번호", "이전전표번호", "전표종류", "계정코드", "적요", "창고번호", "수량", "단가", "합계금액", _
        "결제방법", "거래금액", "외상매출금", "외상매입금", "외상매출금차변", "외상매출금대변", "외상매출잔액", "카드외상매출금차변", "카드외상매출금대변", _
        "카드외상매출잔액", "외상매입금차변", "외상매입금대변", "외상매입잔액", "외상잔액", "이전거래일자", "이전전표종류", "ID", "행구분"}
    Public m_strCallerID As String
    Public m_b오류발생 As Boolean
    ''' <summary>
    ''' Must be set before the form initialises: initDialogItems loads the customer master with it
    ''' and, when it is non-empty, the credit-limit record too.
    ''' </summary>
    Public m_str거래처코드 As String
    Public m_str거래처명 As String
    Public m_str거래처상호 As String
    ''' <summary>
    ''' Left unassigned, a Date field holds year 1, which initDialogItems checks to decide whether a
    ''' caller-supplied period replaces the default start and end dates.
    ''' </summary>
    Public m_dt시작일자 As Date
    Public m_dt종료일자 As Date

    ''' <summary>
    ''' Separate instances share ScreenId, but each keeps its own customer code, set just before it
    ''' reads.
    ''' </summary>
    Private m_외상잔액 As New cls누계금액
    Private m_cls거래처원장 As New cls거래처원장(ScreenId)
    Private m_cls거래처마스터 As New cls거래처마스터(ScreenId)
    ''' <summary>
    ''' Filled by get검색조건 from the screen controls on each search, so it reflects the controls as
    ''' they were at that moment.
    ''' </summary>
    Private m_cls검색조건 As New cls거래처원장검색조건
    Private m_bDoEvents As Boolean
    Private m_사용권한 As New cls사용권한("")
    Private m_여신 As New cls거래처여신한도(ScreenId)
    Private m_수금예정액 As New cls수금예정액(ScreenId)
    ''' <summary>
    ''' Set once by the constructor and read by initDialogItems to choose the default start date.
    ''' </summary>
    Protected m_b당일기간 As Boolean

    Private Const FSIZE_제목 As Integer = 5
    Private Const FSIZE_거래처 As Double = 3.3
    Private Const FSIZE_전화 As Double = 2.8
    Private Const FSIZE_자료타이틀 As Double = 3.3
    Private FSIZE_자료 As Single
    Private Const FSIZE_전표종류 As Double = 2.8
    Private Const FSIZE_상호 As Integer = 4
    Private Const FSIZE_페이지 As Double = 3.3
    Private Const FSIZE_DEMO As Integer = 50
    Private Const FSIZE_상품 As Double = 2.8

    Private base_x As Single
    Private base_y As Single
    Private current_row As Integer
    Private start_y As Single
    Private end_y As Single
    Private data_step As Single
    Private page_no As Integer

    Private pen As System.Drawing.Pen
    Private font1 As System.Drawing.Font
    Private font제목 As System.Drawing.Font
    Private font거래처 As System.Drawing.Font
    Private font전화 As System.Drawing.Font
    Private font자료타이틀 As System.Drawing.Font
    Private font자료 As System.Drawing.Font
    Private font상품 As System.Drawing.Font
    Private font상호 As System.Drawing.Font
    Private font페이지 As System.Drawing.Font
    Private fontDemo As System.Drawing.Font
    Private brush As System.Drawing.SolidBrush
    Private lgBrush As System.Drawing.SolidBrush
    Private demoBrush As System.Drawing.SolidBrush

    Private components As System.ComponentModel.IContainer
    Private m_bFirstRun As Boolean = True

    ' b당일기간: True이면 조회기간을 작업일자 당일로, False이면 작업월의 1일부터로 초기화한다.
    Public Sub New(ByVal b당일기간 As Boolean)
        MyBase.New()
        InitializeComponent()
        ' Stored after InitializeComponent, so control setup cannot see it, while initDialogItems,
        ' which runs later, can.
        m_b당일기간 = b당일기간
    End Sub

    ''' <summary>
    ''' Re-applies column visibility from the option checkboxes; indexes follow the strFieldArray
    ''' order (7 quantity, 8 unit price, 9 total, 12–23 receivable and payable amounts and
    ''' balances). It leaves columns 2, 24, 25 and 26 alone, so those stay hidden after each call.
    ''' </summary>
    Private Sub setColumnInvisible()
        Dim w As SheetView = Me.spread거래처원장.ActiveSheet
        w.Columns(7).Visible = Me.chk품목포함.Checked
        w.Columns(8).Visible = Me.chk품목포함.Checked
        ' The total column needs both boxes ticked: with 품목포함 off it is hidden even when 합계금액 is
        ' checked, because the item columns it belongs with are hidden too.
        If Me.chk품목포함.Checked Then
            w.Columns(9).Visible = Me.chk합계금액.Checked
        Else
            w.Columns(9).Visible = False
        End If

        ' Split-balance mode swaps columns: with chk잔액분리인쇄 checked, 12 and 13 hide and the
        ' separate balances 16 and 22 show. Unchecked, the reverse holds, so exactly one of the
        ' two pairs is visible.
        w.Columns(12).Visible = Not Me.chk잔액분리인쇄.Checked
        w.Columns(13).Visible = Not Me.chk잔액분리인쇄.Checked
        w.Columns(16).Visible = Me.chk잔액분리인쇄.Checked
        w.Columns(22).Visible = Me.chk잔액분리인쇄.Checked

        w.Columns(14).Visible = Me.chk외상매출.Checked
        w.Columns(15).Visible = Me.chk외상매출.Checked

        w.Columns(17).Visible = Me.chk카드외상매출.Checked
        w.Columns(18).Visible = Me.chk카드외상매출.Checked
        w.Columns(19).Visible = Me.chk카드외상매출.Checked

        ' The card balance label follows the same checkbox as card columns 17–19, so the summary
        ' and the grid stay consistent.
        Me.label카드미수잔액.Visible = Me.chk카드외상매출.Checked
        Me.lb카드외상매출잔액.Visible = Me.chk카드외상매출.Checked

        w.Columns(20).Visible = Me.chk외상매입.Checked
        w.Columns(21).Visible = Me.chk외상매입.Checked

        w = Nothing
    End Sub

    ''' <summary>
    ''' Sets up the 28 ledger columns: everything starts as locked, sortable text. Numeric columns
    ''' then get number formats, a few columns are hidden for good, and the checkbox-driven
    ''' visibility is applied last.
    ''' </summary>
    Private Sub initspread거래처원장()
        Dim l_col As Integer = 0

        'spread 문자형식 설정
        Dim Text_celltype As New FarPoint.Win.Spread.CellType.TextCellType
        Text_celltype.WordWrap = False

        'spread 숫자형식 설정
        Dim Num_celltype0 As New FarPoint.Win.Spread.CellType.NumberCellType
        ' The three formatted number types come from shared helpers, for amounts, quantities and
        ' prices respectively. Column 26 instead gets a plain type with only DecimalPlaces set.
        setNumCellValue(Num_celltype0, 0)

        Dim Num_celltype3 As New FarPoint.Win.Spread.CellType.NumberCellType
        setNumCellValue_qty(Num_celltype3, 0)

        Dim Num_celltype2 As New FarPoint.Win.Spread.CellType.NumberCellType
        setNumCellValue_price(Num_celltype2, 0)

        Dim Num_celltype0_noground As New FarPoint.Win.Spread.CellType.NumberCellType
        Num_celltype0_noground.DecimalPlaces = 0

        'rowHeader 문자형식으로 변경
        Me.spread거래처원장.ActiveSheet.RowHeader.DefaultStyle.CellType = Text_celltype


        With Me.spread거래처원장.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = System.Drawing.Color.White

            ' The 0–27 range matches the 28 entries of strFieldArray; adding a field means
            ' widening this loop and the column count.
            For l_col = 0 To 27
                .Columns(l_col).Locked = True
                .Columns(l_col).CellType = Text_celltype
                .Columns(l_col).AllowAutoSort = True
                .Columns(l_col).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                .Columns(l_col).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next


            ' Overrides the text type only for numeric fields; column 10 (결제방법) and the date, slip
            ' and account columns keep the text type from the loop.
            .Columns(7).CellType = Num_celltype3
            .Columns(8).CellType = Num_celltype2
            .Columns(9).CellType = Num_celltype0
            .Columns(11).CellType = Num_celltype0
            .Columns(12).CellType = Num_celltype0
            .Columns(13).CellType = Num_celltype0
            .Columns(14).CellType = Num_celltype0
            .Columns(15).CellType = Num_celltype0
            .Columns(16).CellType = Num_celltype0
            .Columns(17).CellType = Num_celltype0
            .Columns(18).CellType = Num_celltype0
            .Columns(19).CellType = Num_celltype0
            .Columns(20).CellType = Num_celltype0
            .Columns(21).CellType = Num_celltype0
            .Columns(22).CellType = Num_celltype0
            .Columns(23).CellType = Num_celltype0

            ' Columns 2, 24, 25 and 26 (previous slip number, previous date, previous slip type,
            ' ID) stay in the sheet for the code but are never shown.
            .Columns(24).Visible = False
            .Columns(2).Visible = False

            .Columns(25).Visible = False

            .Columns(26).CellType = Num_celltype0_noground
            .Columns(26).Visible = False

            ' Called last so the checkbox state at startup decides the optional columns,
            ' overriding nothing set above for columns 2 and 24–26.
            setColumnInvisible()
        End With

        spread키재정의(Me.spread거래처원장, False)

    End Sub

    ''' <summary>
    ''' Blanked first so that, when no customer code is set, values from a previous customer do not
    ''' remain on screen.
    ''' </summary>
    Private Sub init여신한도()
        Me.lb여신일수.Text = ""
        Me.lb여신한도액.Text = ""
    End Sub

    ''' <summary>
    ''' Clears every summary label: counts, sales, purchase, receipt and payment totals, each
    ''' balance and the expected-collection amount.
    ''' </summary>
    Private Sub init검색결과()
        Me.lb거래건수.Text = ""
        Me.lb매출합계금액.Text = ""
        Me.lb매입합계금액.Text = ""
        Me.lb입금합계금액.Text = ""
        Me.lb출금합계금액.Text = ""

        Me.lb카드외상매출잔액.Text = ""
        Me.lb외상매출잔액.Text = ""
        Me.lb외상매입잔액.Text = ""
        Me.lb외상잔액.Text = ""

        Me.lb선수금잔액.Text = ""
        Me.lb선급금잔액.Text = ""
        Me.lb미수금잔액.Text = ""
        Me.lb미지급금잔액.Text = ""
        Me.lb대여금잔액.Text = ""
        Me.lb차입금잔액.Text = ""
        Me.lb순잔액.Text = ""
        Me.lb수금예정액.Text = ""
    End Sub

    ''' <summary>
    ''' Returns False when the customer master record cannot be read or any exception occurs (after
    ''' showing it). On success the screen holds the customer header, credit limits, a default
    ''' period, reset filters, an empty grid and cleared totals.
    ''' </summary>
    Private Function initDialogItems() As Boolean
        Try
            m_cls거래처마스터.거래처코드 = m_str거래처코드
            If Not m_cls거래처마스터.get레코드() Then
                Return False
            End If
            ' The "name=code" text is what get검색조건 later splits with getSplitValue to recover the
            ' customer code, so both must keep this format.
            Me.ed거래처명.Text = m_cls거래처마스터.거래처명 & "=" & m_cls거래처마스터.거래처코드
            Me.lb사업자번호.Text = m_cls거래처마스터.사업자번호
            Me.set제목(m_cls거래처마스터.거래처명 & "(" & m_cls거래처마스터.사업자번호 & ")", m_cls거래처마스터.전화)

            init여신한도()
            If m_str거래처코드 <> "" Then
                m_여신.거래처코드 = m_str거래처코드
                m_여신.read레코드()
                Me.lb여신일수.Text = CStr(m_여신.여신일수)
                Me.lb여신한도액.Text = format_internal(m_여신.여신한도액)
            End If

            '작업일자로 초기화
            Me.dt종료일자.Value = g_작업환경.작업일자
            Me.dt시작일자.Value = Me.dt종료일자.Value


            If Not (m_b당일기간) Then
                ' Builds a zero-padded "yyyy-MM-01" string and parses it, keeping the working
                ' date's year and month.
                Me.dt시작일자.Value = DateTime.Parse(Format(Me.dt종료일자.Value.Year, "0000") + "-" + Format(Me.dt종료일자.Value.Month, "00") + "-01")
            End If

            ' Any caller-supplied period (year other than 1) replaces both defaults computed
            ' above.
            If m_dt시작일자.Year <> 1 Then
                Me.dt시작일자.Value = m_dt시작일자
                Me.dt종료일자.Value = m_dt종료일자
            End If
            Me.lb잔액기준일자.Text = ""

            ' Selects the first slip-type item; get검색조건 stores a value of "0" from this combo as
            ' an empty 전표종류.
            Me.ucb전표종류.SelectedIndex = 0
            Me.ed검색어.Text = ""


            ' Setting RowCount to 0 drops rows left from any earlier search before new data is
            ' loaded.
            Me.spread거래처원장.ActiveSheet.RowCount = 0
            Me.ed적요.Text = ""

            Me.ed외상잔액확인적요.Text = ""
            Me.ed외상잔액확인비고.Text = ""

            init검색결과()

            Return True
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the current control values into m_cls검색조건. An exception is reported through disErrMsg
    ''' and not rethrown, so the conditions may be left partly updated.
    ''' </summary>
    Private Sub get검색조건()
        Try
            m_cls검색조건.거래처코드 = getSplitValue(Trim(Me.ed거래처명.Text), 1)
            m_cls검색조건.시작일자 = Me.dt시작일자.Value
            m_cls검색조건.종료일자 = Me.dt종료일자.Value
            ' checknull supplies the fallback when the combo value is missing; a value of "0" is
            ' then turned into an empty string.
            m_cls검색조건.전표종류 = checknull(Me.ucb전표종류.Value, "S")
            If m_cls검색조건.전표종류 = "0" Then
                m_cls검색조건.전표종류 = ""
            End If

            m_cls검색조건.검색어 = Trim(Me.ed검색어.Text)
            m_cls검색조건.b품목포함 = Me.chk품목포함.Checked
            m_cls검색조건.b제조사포함 = Me.chk제조사포함.Checked
            m_cls검색조건.b잔액분리인쇄 = Me.chk잔액분리인쇄.Checked
            m_cls검색조건.b비고포함 = Me.chk비고포함.Checked
            m_cls검색조건.b일계표시 = Me.chk일계표시.Checked
            m_cls검색조건.b월계표시 = Me.chk월계표시.Checked

            m_cls검색조건.b카드매출입금표시 = Me.chk카드매출입금표시.Checked

            m_cls검색조건.bAS내역포함 = Me.chkAS내역포함.Checked
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

End Class
