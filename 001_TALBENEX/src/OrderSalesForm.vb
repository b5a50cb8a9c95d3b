' Lists imported sales orders in spread매출주문서 and shows the items of the row being entered in
' spread매출상품. It turns the approval (column 10) and cancel (column 11) checkboxes into sale
' records or vouchers. Ticking a box only validates the order and writes a pending Y into column
' 25; nothing is stored until process일괄처리 walks the marked rows, running one database transaction
' per order. m_cls매출주문서 is a shared buffer: getSpreadValue fills it with the grid's wanted state,
' read레코드 with the stored state, and the difference picks the action. m_bDoEvents mutes the event
' handlers while the code itself changes controls.
Option Explicit On 

Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinToolbars
Imports merchant

Public Class OrderSalesForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'Windows Form Designer에 필요합니다.
        InitializeComponent()

    End Sub

#End Region 

#Region "상수정의"
    ''' <summary>
    ''' Passed to every data class constructor, error dialog and work-event log in this form;
    ''' getScrId turns it into the screen number used for the authority lookup and handed to the
    ''' child forms as caller id.
    ''' </summary>
    Public Const ScreenId As String = "2920-다나와 매출관리"
#End Region

#Region "멤버변수 정의"
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' OrderSalesForm_Load sets this to True right before it calls Close after initialization
    ''' throws; nothing in this class resets it.
    ''' </summary>
    Public m_b오류발생 As Boolean = False   '폼로드 시점에 오류가 발생하면, 패스워드 입력이후에 폼 디스플레이를 중지시킨다.

    '사용권한을 위한 변수
    Private m_사용권한 As New cls사용권한(String.Empty)

    ''' <summary>
    ''' False while the code itself changes grids or checkboxes; every event handler below returns
    ''' at once when it is False, so programmatic changes do not start a search, a row load or a
    ''' checkbox action. display매출상품목록 sets it True on exit whatever it was on entry.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    ''' <summary>
    ''' Shared current-order buffer: getSpreadValue loads it from a grid row (the wanted checkbox
    ''' state) and read레코드 reloads it from the stored record, so its contents depend on which of the
    ''' two ran last.
    ''' </summary>
    Private m_cls매출주문서 As New cls다나와매출주문서(ScreenId)
    ''' <summary>
    ''' Loads the item grid by 검색조건_주문번호 and doubles as scratch storage for the row being converted
    ''' in get매출품목정보.
    ''' </summary>
    Private m_cls매출상품 As New cls다나와매출주문상품(ScreenId)
    ''' <summary>
    ''' get매출품목정보 reads this by item name and takes 만상_상품코드 from it as the sale item code; initFirst
    ''' also has it append the three special rows.
    ''' </summary>
    Private m_cls상품 As New cls다나와상품정보(ScreenId)
    Private m_cls거래처 As New cls다나와거래처정보(ScreenId)
    ''' <summary>
    ''' Looked up by the bank name and account number taken from 결제방법, both in check은행및카드매칭 and in
    ''' process일괄처리; m_cls신용카드 is tried with the same two values when the bank entry is not usable.
    ''' </summary>
    Private m_cls은행계좌 As New cls다나와은행계좌(ScreenId)
    Private m_cls신용카드 As New cls다나와신용카드(ScreenId)

    ''' <summary>
    ''' Holds the sale record already linked to an order, read by sale_date and Sale_no in
    ''' process승인취소 and process일괄처리; its approve_def and cancel_def decide whether an approval may
    ''' still be undone, and the reversal branches either delete it or copy its finance_date and
    ''' slip_no.
    ''' </summary>
    Private m_clsSale As New clsSale(String.Empty)
    Private m_clsBuy As New clsBuy(String.Empty)
    ''' <summary>
    ''' Voucher filled and written by do전표직접등록; after a direct approval process일괄처리 copies its 거래일자
    ''' and 전표번호 onto the order.
    ''' </summary>
    Private m_전표 As New cls전표(String.Empty)

    ''' <summary>
    ''' Settings of the last import, fed back into ImportDialog and importHTML so each import starts
    ''' from the previous choices; the shipping unit price starts at 4000 until the dialog returns
    ''' another value.
    ''' </summary>
    Private m_strExcelFile As String
    Private m_b기존자료갱신 As Boolean = False
    Private m_b부가세포함단가 As Boolean = False
    Private m_b운반비추가 As Boolean = False
    Private m_d운반비단가 As Double = 4000

#End Region

#Region "각종 툴바버튼의 키를 상수로 정의"
    ''' <summary>
    ''' Tool keys compared against e.Tool.Key in ToolbarsManager2_ToolClick and used by setToolTips
    ''' and enableAllButton; each must equal the key of a tool in ToolbarsManager2.
    ''' </summary>
    Public Const key일괄처리 As String = "일괄처리"
    Public Const key매출자료가져오기 As String = "매출자료가져오기"
    Public Const key다나와상품정보 As String = "다나와상품정보"
    Public Const key다나와은행계좌 As String = "다나와은행계좌"
    Public Const key다나와카드정보 As String = "다나와카드정보"
#End Region

    ''' <summary>
    ''' Set by initFirst from valid인증키2; while False the search returns at most 5 orders and the
    ''' three status filter checkboxes are forced to the show-all choice and disabled.
    ''' </summary>
    Private m_b인증여부 As Boolean = False

#Region " Generated Methods "

#Region "화면초기화"
    ''' <summary>
    ''' The batch tool's text tells the user that a tick does nothing until the batch runs, which
    ''' matches process승인취소 only marking column 25.
    ''' </summary>
    Private Sub setToolTips()
        '팁말풍선도움말 설정
        ToolbarsManager2.Tools(key일괄처리).SharedProps.ToolTipText = _
            "<승인> 또는 <취소> 체크된 자료를 일괄처리합니다." & vbCrLf & _
            "자료목록에서 <승인> 또는 <취소> 체크한 후" & vbCrLf & _
            "일괄처리 작업을 실행하지 않으면 승인 또는 취소" & vbCrLf & _
            "처리가 되지 않습니다."
        ToolbarsManager2.Tools(key매출자료가져오기).SharedProps.ToolTipText = "다나와 매출자료를 가져옵니다."
        ToolbarsManager2.Tools(key다나와상품정보).SharedProps.ToolTipText = "다나와 상품정보를 관리합니다." & vbCrLf & _
                                                                 "이곳에서 만상의 상품과 매칭작업을 수행합니다."
        ToolbarsManager2.Tools(key다나와은행계좌).SharedProps.ToolTipText = "다나와 은행계좌를 관리합니다." & vbCrLf & _
                                                                 "이곳에서 만상의 은행계좌와 매칭작업을 수행합니다."
        ToolbarsManager2.Tools(key다나와카드정보).SharedProps.ToolTipText = "다나와 카드정보를 관리합니다." & vbCrLf & _
                                                                 "이곳에서 만상의 신용카드와 매칭작업을 수행합니다."
    End Sub
    ''' <summary>
    ''' Switches only the five keyed tools; the save, preview, print and close tools handled in
    ''' ToolbarsManager2_ToolClick are never touched here.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With ToolbarsManager2
            .Tools(key일괄처리).SharedProps.Enabled = bVal
            .Tools(key매출자료가져오기).SharedProps.Enabled = bVal
            .Tools(key다나와상품정보).SharedProps.Enabled = bVal
            .Tools(key다나와은행계좌).SharedProps.Enabled = bVal
            .Tools(key다나와카드정보).SharedProps.Enabled = bVal
        End With
    End Sub
    ''' <summary>
    ''' Starts with the five tools disabled and enables them only for a user with full rights; a
    ''' found record that is neither deny nor full leaves them disabled, while a missing record or a
    ''' deny right throws, which ends initFirst and makes OrderSalesForm_Load close the form.
    ''' </summary>
    Private Sub setAuthority()
        setToolTips()

        '사용가능한 기능으로 모두 설정한 후
        enableAllButton(False)

        With m_사용권한
            .화면번호 = getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드() Then
                If .have거부권한() Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                ElseIf .have모든권한() Then
                    enableAllButton(True)
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub
    ''' <summary>
    ''' Sets the column layout both grids rely on: the order grid uses columns 0 to 25 and the item
    ''' grid 0 to 7, and getSpreadValue, process승인취소 and the check functions address cells by these
    ''' fixed indexes. Errors are shown with disErrMsg rather than rethrown.
    ''' </summary>
    Private Sub initSpread()
        Dim i As Integer
        Dim txt As New FarPoint.Win.Spread.CellType.TextCellType
        Dim num As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim num_ref As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim num_qty As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim num_price As New FarPoint.Win.Spread.CellType.NumberCellType

        Dim cb As New FarPoint.Win.Spread.CellType.CheckBoxCellType

        Try
            ' The order ID column shows whole numbers; the other number cell types get their
            ' formats from the setNumCellValue helpers.
            num_ref.DecimalPlaces = 0
            Call setNumCellValue(num, 0)
            Call setNumCellValue_qty(num_qty, 0)
            Call setNumCellValue_price(num_price, 0)

            spread매출상품.ActiveSheet.RowHeader.DefaultStyle.CellType = txt
            spread매출주문서.ActiveSheet.RowHeader.DefaultStyle.CellType = txt

            ' Every order column first becomes a locked, sortable text cell; this loop must run
            ' before the block below, which re-types the ID, amount and checkbox columns.
            For i = 0 To 25
                With spread매출주문서.ActiveSheet
                    .Columns(i).Locked = True
                    .Columns(i).CellType = txt
                    .Columns(i).AllowAutoSort = True
                    .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                End With
            Next

            With spread매출주문서.ActiveSheet
                .GrayAreaBackColor = Color.White
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

                'ID
                .Columns(0).CellType = num_ref

                ' Columns 10 and 11 are the only unlocked cells, so they are the only ones the
                ' user can click; their ButtonClicked events go to process승인취소. Column 25 stays a
                ' locked text cell holding the pending marker.
                .Columns(10).CellType = cb      '승인
                .Columns(11).CellType = cb      '취소
                .Columns(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Columns(11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

                .Columns(10).Locked = False
                .Columns(11).Locked = False

                '주문금액
                .Columns(7).CellType = num
            End With
            spread키재정의(spread매출주문서, False)

            For i = 0 To 7
                With spread매출상품.ActiveSheet
                    .Columns(i).Locked = True
                    .Columns(i).CellType = txt
                    .Columns(i).AllowAutoSort = True
                    .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                End With
            Next
            With spread매출상품.ActiveSheet
                .GrayAreaBackColor = Color.White
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

                '수량
                .Columns(2).CellType = num_qty
                '단가
                .Columns(3).CellType = num_price
                '금액
                .Columns(4).CellType = num

                ' Column 0 is the matched flag that check상품매칭 scans for false; column 6 is the
                ' VAT-included flag that get매출품목정보 turns into Y or N, and the first row's value
                ' also serves as the whole-approval flag in process일괄처리.
                .Columns(0).CellType = cb
                .Columns(6).CellType = cb
                .Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Columns(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            End With
            spread키재정의(spread매출상품, False)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Makes sure the configured customer code exists in the customer master: exist레코드 reports
    ''' through bExist and the ByRef bRead, and only when both are True is the write skipped;
    ''' otherwise the configured name is written with the 갱신 kind. Any exception is discarded, so
    ''' form loading goes on.
    ''' </summary>
    Private Sub check거래처_다나와()
        Dim cls As New cls거래처마스터(ScreenId)
        Dim bExist As Boolean = False
        Dim bRead As Boolean = False
        Try
            With cls
                .거래처코드 = g_작업환경.다나와_거래처코드
                bExist = .exist레코드(bRead, "")
                If bExist And bRead Then
                    Exit Try
                End If

                .거래처명 = g_작업환경.다나와_거래처명
                .write거래처마스터레코드(cls, DatabaseManager.cls기록종류.갱신, True)
            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs before initDialogItems on each load. m_b인증여부 must be set before the filter lock below
    ''' and before the first search, since get검색조건 copies it; setAuthority can throw, and then none
    ''' of the later setup runs.
    ''' </summary>
    Private Sub initFirst()
        m_b인증여부 = False
        If g_작업환경.환경설정.valid인증키2(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_다나와인증키) Then
            m_b인증여부 = True
        End If

        set윈도우제목(Me, ScreenId)

        setAuthority()

        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

        'initSpread
        initSpread()

        '기본값
        dt시작일자.Value = g_작업환경.작업일자
        ' Both dates default to the working date, so the first search in OrderSalesForm_Load
        ' covers a single day.
        dt종료일자.Value = g_작업환경.작업일자
        ucb주문상태.SelectedIndex = 0
        ucb배송방법.SelectedIndex = 0
        ed검색어.Text = ""

        ' Without a valid key the user cannot pick the approved or cancelled filters; together
        ' with the 5-row limit set in get검색조건 this restricts the unauthenticated screen.
        If m_b인증여부 = False Then
            chk전체.Checked = True
            chk승인.Checked = False
            chk취소.Checked = False

            chk전체.Enabled = False
            chk승인.Enabled = False
            chk취소.Enabled = False
        End If

        '다나와거래처가 없으면 설정
        check거래처_다나와()

        '운반비품목없으면 추가
        m_cls상품.append운반비()
        '추가금품목없으면 추가
        m_cls상품.append추가금()
        '적립금품목없으면 추가
        m_cls상품.append적립금()

        ' The label only describes the configured approval method; process일괄처리 reads the same
        ' setting itself, writing to the sale batch table for 1 and a direct voucher for any other
        ' value, including values labelled invalid here.
        Dim chgmsg As String = "승인처리방법을 변경하려면 회사환경변수 '다나와매출관리_승인처리방법'을 사용합니다."
        Select Case g_작업환경.다나와매출관리_승인처리방법
            Case 1
                lb승인처리방법.Text = "매출일괄처리사용"
                Me.ToolTip1.SetToolTip(lb승인처리방법, _
                    "승인된 매출자료가 2020-매출전표일괄처리에 저장되며," & vbCrLf & _
                    "2020화면에서 승인처리 시 매출전표로 등록됩니다." & vbCrLf & vbCrLf & chgmsg _
                )
            Case 2
                lb승인처리방법.Text = "전표에직접등록"
                Me.ToolTip1.SetToolTip(lb승인처리방법, _
                    "승인된 매출자료가 직접 매출전표로 등록됩니다." & vbCrLf & vbCrLf & chgmsg _
                )
            Case Else
                lb승인처리방법.Text = "잘못된 값"
                Me.ToolTip1.SetToolTip(lb승인처리방법, "")
        End Select
    End Sub
    ''' <summary>
    ''' initSpread runs here again after initFirst, and the result count label is cleared before the
    ''' first search fills it.
    ''' </summary>
    Private Sub initDialogItems()
        initSpread()
        init검색결과()
    End Sub
    Private Sub initForms()
        initFirst()
        initDialogItems()
    End Sub
    Private Sub init검색결과()
        lb자료개수.Text = ""
    End Sub
    Private Sub set검색결과()
        ' The count comes from 검색결과_n자료개수, which get검색조건 resets to 0 and loadSpread fills; it is
        ' shown with thousands separators, e.g. 1234 as 1,234.
        lb자료개수.Text = Format(m_cls매출주문서.검색결과_n자료개수, "#,##0")
    End Sub
#End Region

#Region "각종처리"
    ''' <summary>
    ''' Copies one order row into m_cls매출주문서 after clearing it. Checkbox cells become Y only when
    ''' their text is true in any case, otherwise N. A row past the end returns the cleared buffer;
    ''' an empty order number returns it with only the two flags and the empty number set, so
    ''' callers test 주문번호 for empty.
    ''' </summary>
    Private Sub getSpreadValue(ByVal row As Integer)
        Dim str값 As String
        With spread매출주문서.ActiveSheet
            m_cls매출주문서.initData()

            If (row >= .RowCount) Then Exit Sub

            str값 = checknull(.Cells(row, 10).Text, "S").ToLower() '승인
            If str값 = "true" Then
                str값 = "Y"
            Else
                str값 = "N"
            End If
            m_cls매출주문서.승인여부 = str값
            str값 = checknull(.Cells(row, 11).Text, "S").ToLower() '취소
            If str값 = "true" Then
                str값 = "Y"
            Else
                str값 = "N"
            End If
            m_cls매출주문서.취소여부 = str값

            str값 = Trim(checknull(.Cells(row, 1).Text, "S"))
            m_cls매출주문서.주문번호 = str값
            If str값 = "" Then Exit Sub

            ' Empty date cells become the year-1 minimum date; process일괄처리 tests Year against 1 to
            ' tell a missing payment date. Non-empty text that Date.Parse cannot read throws to
            ' the caller.
            str값 = Trim(checknull(.Cells(row, 2).Text, "S")) '주문일자
            If str값 = "" Then str값 = "0001-01-01"
            m_cls매출주문서.주문일자 = Date.Parse(str값)

            m_cls매출주문서.주문자 = Trim(checknull(.Cells(row, 3).Text, "S"))
            m_cls매출주문서.입금자명 = Trim(checknull(.Cells(row, 4).Text, "S"))

            m_cls매출주문서.아이디 = Trim(checknull(.Cells(row, 5).Text, "S"))
            m_cls매출주문서.결제방법 = Trim(checknull(.Cells(row, 6).Text, "S"))
            ' The amount goes through CType, so non-numeric text throws to the caller.
            m_cls매출주문서.주문가격 = CType(checknull(.Cells(row, 7).Text, "D"), Double)
            str값 = Trim(checknull(.Cells(row, 8).Text, "S")) '입금일자
            If str값 = "" Then str값 = "0001-01-01"
            m_cls매출주문서.입금일자 = Date.Parse(str값)
            m_cls매출주문서.주문상태 = Trim(checknull(.Cells(row, 9).Text, "S"))
            m_cls매출주문서.배송방법 = Trim(checknull(.Cells(row, 12).Text, "S"))
            m_cls매출주문서.주문자이메일 = Trim(checknull(.Cells(row, 15).Text, "S"))
            m_cls매출주문서.주문자전화 = Trim(checknull(.Cells(row, 16).Text, "S"))
            m_cls매출주문서.주문자핸드폰 = Trim(checknull(.Cells(row, 17).Text, "S"))
            m_cls매출주문서.수령인성명 = Trim(checknull(.Cells(row, 18).Text, "S"))
            m_cls매출주문서.수령인전화 = Trim(checknull(.Cells(row, 19).Text, "S"))
            m_cls매출주문서.수령인핸드폰 = Trim(checknull(.Cells(row, 20).Text, "S"))
            m_cls매출주문서.우편번호 = Trim(checknull(.Cells(row, 21).Text, "S"))
            m_cls매출주문서.수령인주소 = Trim(checknull(.Cells(row, 22).Text, "S"))
            m_cls매출주문서.배송시요청사항 = Trim(checknull(.Cells(row, 14).Text, "S"))
            m_cls매출주문서.메모사항 = Trim(checknull(.Cells(row, 13).Text, "S"))

            str값 = Trim(checknull(.Cells(row, 23).Text, "S")) '승인일자
            If str값 = "" Then str값 = "0001-01-01"
            m_cls매출주문서.승인일자 = Date.Parse(str값)

            ' The stored approval number from column 24; CType throws if the text is not a whole
            ' number.
            m_cls매출주문서.승인번호 = CType(Trim(checknull(.Cells(row, 24).Text, "S")), Integer)


            '은행명 및 계좌번호
            m_cls매출주문서.은행명 = getSplitValue(m_cls매출주문서.결제방법, " ", 0)
            ' Bank name and account number are parts 0 and 1 of 결제방법 split on a space by
            ' getSplitValue, e.g. a method text BankA 123-45 gives BankA and 123-45; check은행및카드매칭
            ' splits the same way, so both look up the same bank or card entry.
            m_cls매출주문서.계좌번호 = getSplitValue(m_cls매출주문서.결제방법, " ", 1)
        End With
    End Sub
    ''' <summary>
    ''' Reloads the item grid for the order in the given row and, through getSpreadValue, refills
    ''' m_cls매출주문서, so later checks and batch steps see that row. The item grid is emptied first, so
    ''' an out-of-range row or an empty order number leaves it empty. Errors are shown, not thrown.
    ''' </summary>
    Private Sub display매출상품목록(ByVal row As Integer)
        Try
            m_bDoEvents = False

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            spread매출상품.ActiveSheet.RowCount = 0
            If row >= spread매출주문서.ActiveSheet.RowCount Then
                Exit Try
            End If

            '선택된 row에서 값 취득
            getSpreadValue(row)

            With m_cls매출주문서
                If .주문번호 = "" Then
                    Exit Try
                End If
                m_cls매출상품.검색조건_주문번호 = .주문번호
                m_cls매출상품.loadSpread(spread매출상품)
            End With
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = System.Windows.Forms.Cursors.Default
        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' Copies the screen filters into m_cls매출주문서 for loadSpread; a combo value of 전체 becomes an
    ''' empty string. The row limit is 0 when the key is valid and 5 otherwise.
    ''' </summary>
    Private Sub get검색조건()
        With m_cls매출주문서
            .검색조건_시작일자 = dt시작일자.Value
            .검색조건_종료일자 = dt종료일자.Value

            .검색조건_주문상태 = Trim(ucb주문상태.Value)
            If .검색조건_주문상태 = "전체" Then .검색조건_주문상태 = ""
            .검색조건_배송방법 = Trim(ucb배송방법.Value)
            If .검색조건_배송방법 = "전체" Then .검색조건_배송방법 = ""

            .검색조건_b전체 = chk전체.Checked
            .검색조건_b승인여부 = chk승인.Checked
            .검색조건_b취소여부 = chk취소.Checked

            .검색조건_검색어 = ed검색어.Text
            .검색결과_n자료개수 = 0

            .검색조건_b인증여부 = m_b인증여부

            .검색조건_n최대개수 = 0
            If m_b인증여부 = False Then
                .검색조건_n최대개수 = 5
            End If
        End With
    End Sub
    ''' <summary>
    ''' Resets the screen-saver timer and reloads the order grid from the current filters. When
    ''' loading succeeds it shows the count and the items of row 0, so the buffer matches the first
    ''' row. Exceptions are swallowed and the cursor is restored in every case.
    ''' </summary>
    Private Function process검색() As Boolean
        Try
            g_작업환경.화면보호기_시작시간 = Date.Now

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            init검색결과()

            get검색조건()
            If m_cls매출주문서.loadSpread(spread매출주문서) Then
                set검색결과()

                display매출상품목록(0)
            End If
        Catch ex As Exception
        End Try

        Me.Cursor = System.Windows.Forms.Cursors.Default

        Return True
    End Function

    ''' <summary>
    ''' Turns one item-grid row into sale_item, using m_cls매출상품 as scratch. Returns False when the
    ''' row is past the end or when m_cls상품 has no entry for the item name, which stops both
    ''' callers. The item code comes from that entry, not from the grid.
    ''' </summary>
    Private Function get매출품목정보(ByRef sale_item As clsSaleItem, ByVal row As Integer) As Boolean
        Dim bExist As Boolean = True
        Dim str부가세포함여부 As String
        With spread매출상품.ActiveSheet
            sale_item.initData()

            If row >= .RowCount Then Return False

            m_cls매출상품.주문번호 = m_cls매출주문서.주문번호
            m_cls매출상품.상품명 = checknull(.Cells(row, 1).Text, "S")
            m_cls매출상품.수량 = CType(checknull(.Cells(row, 2).Text, "D"), Double)
            m_cls매출상품.단가 = CType(checknull(.Cells(row, 3).Text, "D"), Double)
            m_cls매출상품.금액 = CType(checknull(.Cells(row, 4).Text, "D"), Double)
            str부가세포함여부 = Trim(checknull(.Cells(row, 6).Text, "S"))
            m_cls매출상품.부가세포함여부 = "N"
            If str부가세포함여부.ToLower = "true" Then
                m_cls매출상품.부가세포함여부 = "Y"
            End If

            bExist = m_cls상품.read레코드(m_cls매출상품.상품명)
            If bExist = False Then Return False

            sale_item.ser_no = 0
            sale_item.item_code = m_cls상품.만상_상품코드
            sale_item.qty = CType(m_cls매출상품.수량, Decimal)
            sale_item.cost = CType(m_cls매출상품.단가, Decimal)
            ' A VAT-included amount is split into net and tax: net = round_internal(amount / ((100
            ' + rate) / 100)) and tax = amount - net. With amount 11000 and rate 10, 11000 / 1.1 =
            ' 10000, so amt is 10000 and vat 1000. Without the flag the whole amount is net and
            ' vat is 0.
            If m_cls매출상품.부가세포함여부 = "Y" Then
                sale_item.amt = CType(cls작업환경.round_internal(m_cls매출상품.금액 / ((100.0 + g_작업환경.d부가세율) / 100.0)), Decimal)
                sale_item.vat = CType((m_cls매출상품.금액 - System.Convert.ToDouble(sale_item.amt)), Decimal)
            Else
                sale_item.amt = CType(m_cls매출상품.금액, Decimal)
                sale_item.vat = 0
            End If

            ' Remarks carry the order number and the VAT flag, e.g. order A1 with the flag on
            ' gives A1/부가세=Y.
            sale_item.remarks = m_cls매출상품.주문번호 & "/부가세=" & m_cls매출상품.부가세포함여부

            bExist = True
        End With

        Return bExist
    End Function
    ''' <summary>
    ''' Writes every item row of the current order as sale items under the sale number just written
    ''' in process일괄처리. The date string is 승인일자 as a four-digit year, two-digit month and two-digit
    ''' day with no separators. The first row that cannot be mapped or written ends the loop and
    ''' returns False; rows already written are undone only by the caller's rollback.
    ''' </summary>
    Private Function doWrite_sale_item(ByRef sale As clsSale, ByRef sale_item As clsSaleItem) As Boolean
        Dim bExist As Boolean = False
        Dim row As Integer

        Try
            sale_item.sale_date = Format(m_cls매출주문서.승인일자.Year, "0000") & _
                Format(m_cls매출주문서.승인일자.Month, "00") & _
                Format(m_cls매출주문서.승인일자.Day, "00")

            sale_item.sale_no = sale.sale_no

            With spread매출상품.ActiveSheet
                For row = 0 To .RowCount - 1
                    bExist = get매출품목정보(sale_item, row)
                    If bExist = False Then
                        Exit Try
                    End If
                    bExist = sale_item.write레코드(ScreenId)
                    If bExist = False Then
                        Exit Try
                    End If
                Next
            End With

            bExist = True
        Catch ex As Exception
            bExist = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Return bExist
    End Function
    ''' <summary>
    ''' Applies one voucher operation for the current order inside the caller's transaction. m_전표 is
    ''' first filled through assignSaleToFields from sale, sale_item, the item row count, a code
    ''' text and 4; str작업종류 then chooses the work. A False step jumps out via Exit Try, so bWritten
    ''' stays False and the log records 실패; an exception is rethrown with its full text, so
    ''' process일괄처리 rolls back.
    ''' </summary>
    Private Function do전표직접등록(ByVal str작업종류 As String, ByRef sale As clsSale, ByRef sale_item As clsSaleItem) As Boolean
        Dim cls자동분개 As New cls자동분개
        Dim str거래처코드 As String = ""
        Dim bWritten As Boolean = False
        Dim n자료개수 As Integer = 0
        Dim n에러개수 As Integer = 0

        Dim cls은행계좌내역 As New cls은행계좌내역(ScreenId)
        Dim cls카드내역 As New cls카드내역(ScreenId)

        'spread매출상품
        '거래처코드  ==> 전표의거래처
        '상품명      ==> 전표의 적요. '상품명 외 N종'
        '수량        ==> 수량
        '단가        ==> 단가
        '금액        ==> 전표금액
        '부가세포함여부  ==> 부가세 계산
        With m_전표
            str거래처코드 = ""
            With spread매출상품.ActiveSheet
                ' Only the first item row's column 1 is read; with no item rows an empty string is
                ' passed.
                If .RowCount >= 1 Then
                    str거래처코드 = .Cells(0, 1).Text
                End If
            End With
            .assignSaleToFields(sale, sale_item, spread매출상품.ActiveSheet.RowCount, str거래처코드, "4")
        End With
        bWritten = False

        Try
            ' When batch logging is on, a start entry and a matching end entry (완료 or 실패) are
            ' written around the operation, both built from the voucher's kind name, date, number
            ' and customer.
            If g_작업환경.b로그기록여부_일괄처리 Then
                Dim str이벤트종류 As String = "자료일괄처리"
                Dim str내용 As String
                str내용 = "다나와일괄처리: " & str작업종류 & " [" & _
                    m_전표.전표종류명 & ", " & m_전표.거래일자.ToShortDateString & _
                    ", " & CType(m_전표.전표번호, String) & ", " & _
                    m_전표.거래처명 & "(" & m_전표.거래처코드 & ")] 시작"
                Call cls작업이벤트.write레코드(ScreenId, _
                    g_작업환경.작업자아이디, str내용, str이벤트종류, "1", "", 0)
            End If

            Select Case str작업종류
                ' Approval writes in this order: the voucher, temporary bank and card records
                ' unless single-account or single-card mode is on, one product entry per item row,
                ' cost of sales, voucher-related and customer-related entries, then the integrity
                ' check.
                Case "승인"
                    ' Number 0 is set before writing with the 추가 kind; process일괄처리 later copies
                    ' m_전표.전표번호 onto the order.
                    m_전표.전표번호 = 0
                    '전표기록
                    If m_전표.write전표레코드(ScreenId, m_전표, DatabaseManager.cls기록종류.추가) = False Then
                        Exit Try
                    End If

                    '계좌내역기록(단일계좌사용)
                    If g_작업환경.b단일계좌사용 = False Then
                        If cls은행계좌내역.write계좌내역임시레코드_일괄처리(m_전표, DatabaseManager.cls기록종류.추가) = False Then
                            Exit Try
                        End If
                    End If

                    '카드내역기록(단일카드사용)
                    If g_작업환경.b단일카드사용 = False Then
                        If cls카드내역.write카드내역임시레코드_일괄처리(m_전표, DatabaseManager.cls기록종류.추가) = False Then
                            Exit Try
                        End If
                    End If

                    Dim row As Integer
                    Dim b첫번째 As Boolean = False
                    With spread매출상품.ActiveSheet
                        '매출상품을 전표상품에 기록
                        For row = 0 To .RowCount - 1
                            ' b첫번째 is True only for row 0 and is passed to 상품관련자료기록_개별처리 together
                            ' with each item's quantity, cost, net, VAT and net plus VAT as
                            ' doubles.
                            If row = 0 Then
                                b첫번째 = True
                            Else
                                b첫번째 = False
                            End If

                            'sale_item 레코드가져오기
                            If get매출품목정보(sale_item, row) = False Then
                                Exit Try
                            End If
                            If cls자동분개.상품관련자료기록_개별처리(ScreenId, b첫번째, m_전표, _
                                     sale_item.item_code, _
                                     Convert.ToDouble(sale_item.qty), Convert.ToDouble(sale_item.cost), _
                                     Convert.ToDouble(sale_item.amt), Convert.ToDouble(sale_item.vat), _
                                     Convert.ToDouble(sale_item.amt + sale_item.vat), _
                                     sale_item.remarks _
                                ) = False Then
                                ' Only on MYSQL are parts already written deleted here; each later
                                ' failure deletes more, in reverse of the write order: product
                                ' entries, voucher-related entries, customer-related entries, then
                                ' the voucher. On other databases nothing is deleted here, and the
                                ' False result makes the caller roll back.
                                If g_작업환경.DB종류 = "MYSQL" Then
                                    m_전표.delete전표레코드(ScreenId, False)
                                End If
                                Exit Try
                            End If
                        Next
                    End With

                    '매출원가(재고이동시에 적용)
                    If m_전표.update매출원가(ScreenId) = False Then
                        If g_작업환경.DB종류 = "MYSQL" Then
                            m_전표.delete전표레코드(ScreenId, False)
                        End If
                        Exit Try
                    End If

                    '전표관련자료
                    If cls자동분개.전표관련자료기록(ScreenId, m_전표, True) = False Then
                        If g_작업환경.DB종류 = "MYSQL" Then
                            cls자동분개.상품관련자료삭제(ScreenId, m_전표, False)
                            m_전표.delete전표레코드(ScreenId, False)
                        End If
                        Exit Try
                    End If
                    '거래처관련자료
                    If cls자동분개.거래처관련자료기록(ScreenId, m_전표) = False Then
                        If g_작업환경.DB종류 = "MYSQL" Then
                            cls자동분개.상품관련자료삭제(ScreenId, m_전표, False)
                            cls자동분개.전표관련자료삭제(ScreenId, m_전표, True)
                            m_전표.delete전표레코드(ScreenId, False)
                        End If
                        Exit Try
                    End If

                    '전표무결성 검사
                    If m_전표.무결성검사() = True Then
                        '무결성 검사 OK
                    Else
                        '무결성 검사 NG
                        If g_작업환경.DB종류 = "MYSQL" Then
                            ' An integrity failure on MYSQL removes all four kinds of data written
                            ' above.
                            cls자동분개.상품관련자료삭제(ScreenId, m_전표, False)
                            cls자동분개.전표관련자료삭제(ScreenId, m_전표, True)
                            cls자동분개.거래처관련자료삭제(ScreenId, m_전표)
                            m_전표.delete전표레코드(ScreenId, False)
                        End If
                        Exit Try
                    End If

                ' process일괄처리 passes only 승인 and 승인해지 to this function; these two branches act on
                ' m_clsSale alone.
                Case "취소"

                    If m_clsSale.update취소처리() = False Then
                        Exit Try
                    End If

                Case "취소해지"

                    If m_clsSale.update취소해지처리() = False Then
                        Exit Try
                    End If

                ' Removes an approved voucher in reverse of the approval order, stopping at the
                ' first failure. process일괄처리 copies finance_date and slip_no from m_clsSale into
                ' sale before calling, and assignSaleToFields fills m_전표 from sale.
                Case "승인해지"
                    '전표자료 삭제
                    '상품관련자료 삭제
                    If cls자동분개.상품관련자료삭제(ScreenId, m_전표, False) = False Then
                        Exit Try
                    End If
                    '전표관련자료 삭제
                    If cls자동분개.전표관련자료삭제(ScreenId, m_전표, True) = False Then
                        Exit Try
                    End If
                    '거래처관련자료 삭제
                    If cls자동분개.거래처관련자료삭제(ScreenId, m_전표) = False Then
                        Exit Try
                    End If

                    '전표삭제
                    If m_전표.delete전표레코드(ScreenId, False) = False Then
                        Exit Try
                    End If

                ' Same removal as 승인해지, followed by the approval-undo and cancel updates on
                ' m_clsSale.
                Case "승인해지후취소"
                    '전표자료 삭제
                    '상품관련자료 삭제
                    If cls자동분개.상품관련자료삭제(ScreenId, m_전표, False) = False Then
                        Exit Try
                    End If
                    '전표관련자료 삭제
                    If cls자동분개.전표관련자료삭제(ScreenId, m_전표, True) = False Then
                        Exit Try
                    End If
                    '거래처관련자료 삭제
                    If cls자동분개.거래처관련자료삭제(ScreenId, m_전표) = False Then
                        Exit Try
                    End If

                    '전표삭제
                    If m_전표.delete전표레코드(ScreenId, False) = False Then
                        Exit Try
                    End If
                    If m_clsSale.update승인해지처리() = False Then
                        Exit Try
                    End If
                    If m_clsSale.update취소처리() = False Then
                        Exit Try
                    End If

            End Select

            ' Reached only when the chosen branch finished; the temporary bank and card records
            ' keyed by the voucher's date and number are removed unless single-account or
            ' single-card mode is on.
            If g_작업환경.b단일계좌사용 = False Then
                cls은행계좌내역.delete계좌내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            End If
            If g_작업환경.b단일카드사용 = False Then
                cls카드내역.delete카드내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            End If

            bWritten = True
            n자료개수 += 1
        Catch ex As Exception
            bWritten = False
            Throw New Exception(ex.ToString)
        End Try
        If bWritten = False Then
            n에러개수 += 1
        End If
        If g_작업환경.b로그기록여부_일괄처리 Then
            Dim str이벤트종류 As String = "자료일괄처리"
            Dim str내용 As String
            str내용 = "다나와일괄처리: " & str작업종류 & " [" & _
                m_전표.전표종류명 & ", " & m_전표.거래일자.ToShortDateString & _
                ", " & CType(m_전표.전표번호, String) & ", " & _
                m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
            If bWritten Then
                str내용 += " 완료"
            Else
                str내용 += " 실패"
            End If
            Call cls작업이벤트.write레코드(ScreenId, _
                g_작업환경.작업자아이디, str내용, str이벤트종류, "1", "", 0)
        End If
        Return bWritten
    End Function

    ''' <summary>
    ''' Finds the first item row whose trimmed name is exactly 운반비 and returns its column 4 amount
    ''' through d운반비; later rows with the same name are ignored, and the amount is 0 when no such
    ''' row exists.
    ''' </summary>
    Private Function 운반비포함검사(ByRef d운반비 As Double) As Boolean
        Dim bExist As Boolean = False
        Dim row As Integer

        d운반비 = 0
        With spread매출상품.ActiveSheet
            For row = 0 To .RowCount - 1
                If Trim(.Cells(row, 1).Text) = "운반비" Then
                    bExist = True
                    d운반비 = CType(checknull(.GetValue(row, 4), "D"), Double)
                    Exit For
                End If
            Next
        End With
        Return bExist
    End Function
    ''' <summary>
    ''' Same scan as 운반비포함검사, for the 추가금 row.
    ''' </summary>
    Private Function 추가금포함검사(ByRef d추가금 As Double) As Boolean
        Dim bExist As Boolean = False
        Dim row As Integer

        d추가금 = 0
        With spread매출상품.ActiveSheet
            For row = 0 To .RowCount - 1
                If Trim(.Cells(row, 1).Text) = "추가금" Then
                    bExist = True
                    d추가금 = CType(checknull(.GetValue(row, 4), "D"), Double)
                    Exit For
                End If
            Next
        End With
        Return bExist
    End Function
    ''' <summary>
    ''' Same scan as 운반비포함검사, for the 적립금 row.
    ''' </summary>
    Private Function 적립금포함검사(ByRef d적립금 As Double) As Boolean
        Dim bExist As Boolean = False
        Dim row As Integer

        d적립금 = 0
        With spread매출상품.ActiveSheet
            For row = 0 To .RowCount - 1
                If Trim(.Cells(row, 1).Text) = "적립금" Then
                    bExist = True
                    d적립금 = CType(checknull(.GetValue(row, 4), "D"), Double)
                    Exit For
                End If
            Next
        End With
        Return bExist
    End Function

    ''' <summary>
    ''' Runs every pending order, that is every row whose column 25 is Y. Each row is selected and
    ''' its items loaded, the wanted checkbox state is compared with the stored record to pick an
    ''' action, and the bank or card entry is looked up. The action runs in its own transaction,
    ''' committed before the next row. Any failure rolls back that row and ends the loop, so later
    ''' rows stay pending; committed rows keep their results.
    ''' </summary>
    Private Sub process일괄처리()
        Dim bReturn As Boolean = False
        Dim bExist As Boolean = False
        Dim bTransSet As Boolean

        Dim b은행계좌등록 As Boolean
        Dim b신용카드등록 As Boolean
        Dim b전체승인 As Boolean
        Dim b부분정상처리 As Boolean
        Dim b운반비포함 As Boolean
        Dim b추가금포함 As Boolean
        Dim b적립금포함 As Boolean

        Dim d운반비 As Double
        Dim d추가금 As Double
        Dim d적립금 As Double
        Dim row As Integer

        Dim cls매출 As New clsSale(String.Empty)
        Dim cls매출상품 As New clsSaleItem(String.Empty)
        Dim str승인여부 As String
        Dim str전체승인여부 As String
        Dim str승인처리방법 As String
        Dim str배송방법 As String

        Dim cls다나와주문서매출 As New cls다나와매출주문서(ScreenId)

        bTransSet = False
        b부분정상처리 = False
        b전체승인 = False
        b은행계좌등록 = False
        b신용카드등록 = False
        b운반비포함 = False
        b추가금포함 = False
        b적립금포함 = False

        Dim str은행명 As String
        Dim str계좌번호 As String

        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            With spread매출주문서.ActiveSheet

                For row = 0 To .RowCount - 1
                    str승인여부 = Trim(checknull(.GetValue(row, 25), "S"))

                    If Trim(str승인여부) = "Y" Then
                        .ActiveRowIndex = row
                        ' Loading the items first is needed because the three special-row scans
                        ' and the whole-approval flag read the item grid.
                        display매출상품목록(row)

                        b운반비포함 = 운반비포함검사(d운반비)
                        b추가금포함 = 추가금포함검사(d추가금)
                        b적립금포함 = 적립금포함검사(d적립금)

                        ' b전체승인 stays True for an order with no items; otherwise it is False only
                        ' when the first item row's column 6 reads false. It is passed to
                        ' assignToSale.
                        b전체승인 = True
                        If spread매출상품.ActiveSheet.RowCount > 0 Then
                            '전체승인확인
                            str전체승인여부 = Trim(spread매출상품.ActiveSheet.Cells(0, 6).Text)
                            If (str전체승인여부.ToLower = "false") Then
                                b전체승인 = False
                            End If
                        End If

                        'm_cls매출주문서 에 값이할당된다.
                        getSpreadValue(row)

                        ' Surcharges are added to 주문가격: 운반비 only when the first word of 배송방법 is 선불
                        ' or 택배선불, and 추가금 and 적립금 whenever nonzero. E.g. 주문가격 50000 with a 3000
                        ' 운반비 row and 배송방법 starting with 선불 becomes 53000; with another first word
                        ' it stays 50000.
                        With m_cls매출주문서
                            str배송방법 = Trim(getSplitValue(.배송방법, " ", 0))
                            If b운반비포함 And (str배송방법 = "선불" Or str배송방법 = "택배선불") Then
                                If d운반비 <> 0 Then
                                    .주문가격 = .주문가격 + d운반비
                                End If
                            End If
                            If b추가금포함 Then
                                If d추가금 <> 0 Then
                                    .주문가격 = .주문가격 + d추가금
                                End If
                            End If
                            If b적립금포함 Then
                                If d적립금 <> 0 Then
                                    .주문가격 = .주문가격 + d적립금
                                End If
                            End If
                        End With
                        str승인처리방법 = ""

                        ' cls다나와주문서매출 holds the stored record for the same order number, and a
                        ' missing record ends the batch. m_clsSale is reset to sale number 0 and
                        ' slip number 0. It is then read as the existing sale when the stored
                        ' order has an approval number, or only given the slip date and number
                        ' when it has a voucher number instead.
                        With cls다나와주문서매출
                            .주문번호 = m_cls매출주문서.주문번호
                            bExist = .read레코드()
                            If bExist = False Then
                                Exit Try
                            End If

                            m_clsSale.sale_no = 0
                            m_clsSale.slip_no = 0

                            If .승인번호 <> 0 Then
                                If .승인번호 <> 0 Then
                                    m_clsSale.sale_date = Format(.승인일자.Year, "0000") & _
                                        Format(.승인일자.Month, "00") & _
                                        Format(.승인일자.Day, "00")
                                    m_clsSale.sale_no = .승인번호
                                    bExist = m_clsSale.read레코드()
                                    If bExist = False Then
                                        Exit Try
                                    End If
                                End If
                            ElseIf .전표번호 <> 0 Then
                                m_clsSale.finance_date = Format(.전표일자.Year, "0000") & _
                                    Format(.전표일자.Month, "00") & _
                                    Format(.전표일자.Day, "00")
                                m_clsSale.slip_no = .전표번호
                            End If

                            ' Wanted approve Y with stored N gives 승인, and wanted N with stored Y
                            ' gives 승인무효. The cancel test runs after and overrides: wanted cancel
                            ' Y gives 취소 if not yet cancelled, or 승인무효및취소 if the stored order is
                            ' approved; wanted cancel N with stored Y gives 취소무효. E.g. wanted
                            ' approve N and cancel Y, against stored approve Y and cancel N,
                            ' passes through 승인무효 and 취소 and ends as 승인무효및취소. No difference leaves
                            ' an empty action.
                            If m_cls매출주문서.승인여부 = "Y" Then
                                If .승인여부 = "N" Then
                                    '승인처리
                                    str승인처리방법 = "승인"
                                End If
                            Else
                                If .승인여부 = "Y" Then
                                    '승인무효처리
                                    str승인처리방법 = "승인무효"
                                End If
                            End If
                            If m_cls매출주문서.취소여부 = "Y" Then
                                If .취소여부 = "N" Then
                                    '취소처리
                                    str승인처리방법 = "취소"
                                End If
                                If .승인여부 = "Y" Then
                                    '승인무효및취소처리
                                    str승인처리방법 = "승인무효및취소"
                                End If
                            Else
                                If .취소여부 = "Y" Then
                                    '취소무효
                                    str승인처리방법 = "취소무효"
                                End If
                            End If
                        End With

                        str은행명 = m_cls매출주문서.은행명
                        str계좌번호 = m_cls매출주문서.계좌번호
                        b은행계좌등록 = False
                        b신용카드등록 = False

                        ' The bank entry must exist or the batch ends; it is used when its 매칭여부 is
                        ' Y. Otherwise the card entry with the same two values must exist, and it
                        ' is used when its own 매칭여부 is Y. When neither is matched, the order is
                        ' stored with cleared account and card fields.
                        With m_cls은행계좌
                            .은행명 = str은행명
                            .계좌번호 = str계좌번호
                            bExist = .read레코드()
                            If bExist = False Then
                                Exit Try
                            End If

                            If .매칭여부.ToUpper = "Y" Then
                                b은행계좌등록 = True
                            End If
                        End With
                        With m_cls신용카드
                            If b은행계좌등록 = False Then
                                .카드명 = str은행명
                                .카드번호 = str계좌번호
                                bExist = .read레코드()
                                If bExist = False Then
                                    Exit Try
                                End If

                                If .매칭여부.ToUpper = "Y" Then
                                    b신용카드등록 = True
                                End If
                            End If
                        End With

                        ' The transaction begins only after all lookups, so a failed lookup above
                        ' ends the batch without one; bTransSet tells the catch and the code after
                        ' it whether a rollback is owed.
                        Call DatabaseManager.beginTrans()

                        bTransSet = True

                        With m_cls매출주문서
                            If b은행계좌등록 Then
                                .은행명 = str은행명
                                .계좌번호 = str계좌번호
                                .만상_은행코드 = m_cls은행계좌.만상_은행코드
                                .만상_개설번호 = m_cls은행계좌.만상_개설번호
                                .만상_계좌번호 = m_cls은행계좌.만상_계좌번호
                                .만상_은행명 = m_cls은행계좌.만상_은행명
                                .만상_계좌명 = m_cls은행계좌.만상_계좌명
                            Else
                                .init계좌정보()
                            End If
                            If b신용카드등록 Then
                                .카드명 = str은행명
                                .카드번호 = str계좌번호
                                .만상_카드구분 = m_cls신용카드.만상_카드구분
                                .만상_카드번호 = m_cls신용카드.만상_카드번호
                                .만상_카드명 = m_cls신용카드.만상_카드명
                            Else
                                .init카드정보()
                            End If
                        End With

                        ' The approval date is the payment date when one was entered (Year not 1)
                        ' and the order date otherwise; the approval and voucher numbers are reset
                        ' to 0 and the voucher date follows the approval date, so each action sets
                        ' only what it produces.
                        If m_cls매출주문서.입금일자.Year <> 1 Then
                            m_cls매출주문서.승인일자 = m_cls매출주문서.입금일자
                        Else
                            m_cls매출주문서.승인일자 = m_cls매출주문서.주문일자
                        End If
                        m_cls매출주문서.승인번호 = 0

                        m_cls매출주문서.전표일자 = m_cls매출주문서.승인일자
                        m_cls매출주문서.전표번호 = 0

                        Select Case str승인처리방법
                            Case "승인"
                                ' Method 1 writes a sale record with slip number 0 plus its items,
                                ' then stores the new sale number as 승인번호; any other method writes
                                ' the voucher directly and stores its date and number. Either way
                                ' update승인여부 persists the result.
                                m_cls매출주문서.assignToSale(cls매출, b전체승인)
                                Select Case g_작업환경.다나와매출관리_승인처리방법
                                    Case 1
                                        '전표번호는 0으로 설정
                                        bExist = cls매출.write레코드(ScreenId)
                                        If bExist = False Then
                                            Exit Try
                                        End If
                                        m_cls매출주문서.승인번호 = cls매출.Sale_no

                                        '매출품목 레코드 기록
                                        bExist = doWrite_sale_item(cls매출, cls매출상품)
                                        If bExist = False Then
                                            Exit Try
                                        End If
                                    Case Else
                                        'do전표 --> 전표번호 설정
                                        bExist = do전표직접등록(str승인처리방법, cls매출, cls매출상품)
                                        If bExist = False Then
                                            Exit Try
                                        End If
                                        m_cls매출주문서.전표일자 = m_전표.거래일자
                                        m_cls매출주문서.전표번호 = m_전표.전표번호
                                End Select

                                bExist = m_cls매출주문서.update승인여부()
                                If bExist = False Then
                                    Exit Try
                                End If

                            ' Undoing an approval deletes the linked sale record when a sale
                            ' number was read above; otherwise the voucher found by the stored
                            ' slip is reversed through do전표직접등록 with 승인해지. The order then gets N
                            ' and zero numbers.
                            Case "승인무효"
                                m_cls매출주문서.assignToSale(cls매출, b전체승인)

                                If m_clsSale.Sale_no <> 0 Then
                                    bExist = m_clsSale.delete레코드(ScreenId)
                                    If bExist = False Then
                                        Exit Try
                                    End If
                                ElseIf m_clsSale.slip_no <> 0 Then
                                    cls매출.finance_date = m_clsSale.finance_date
                                    cls매출.slip_no = m_clsSale.slip_no
                                    bExist = do전표직접등록("승인해지", cls매출, cls매출상품)
                                    If bExist = False Then
                                        Exit Try
                                    End If
                                End If

                                m_cls매출주문서.승인여부 = "N"
                                m_cls매출주문서.승인번호 = 0
                                m_cls매출주문서.전표번호 = 0

                                bExist = m_cls매출주문서.update승인여부()
                                If bExist = False Then
                                    Exit Try
                                End If

                            ' Cancel keeps the wanted 취소여부 Y from getSpreadValue, clears the
                            ' approval fields and persists them through update취소여부.
                            Case "취소"
                                m_cls매출주문서.승인여부 = "N"
                                m_cls매출주문서.승인번호 = 0
                                m_cls매출주문서.전표번호 = 0
                                bExist = m_cls매출주문서.update취소여부()
                                If bExist = False Then
                                    Exit Try
                                End If

                            ' Only 취소여부 is changed here before update취소여부.
                            Case "취소무효"
                                m_cls매출주문서.취소여부 = "N"
                                bExist = m_cls매출주문서.update취소여부()
                                If bExist = False Then
                                    Exit Try
                                End If

                            ' Approval is cleared and persisted first, then the linked sale record
                            ' is deleted (method 1) or the voucher reversed through 승인해지, and last
                            ' the cancel flag is set and persisted, all in the same transaction.
                            Case "승인무효및취소"
                                m_cls매출주문서.승인여부 = "N"
                                m_cls매출주문서.승인번호 = 0
                                m_cls매출주문서.전표번호 = 0
                                bExist = m_cls매출주문서.update승인여부()
                                If bExist = False Then
                                    Exit Try
                                End If

                                '승인해지
                                Select Case g_작업환경.다나와매출관리_승인처리방법
                                    Case 1
                                        '승인해지 (매출처리에서는 해지가능)
                                        bExist = m_clsSale.delete레코드(ScreenId)
                                        If bExist = False Then
                                            Exit Try
                                        End If
                                    Case Else
                                        '승인해지 (매출처리에서는 해지가능)
                                        m_cls매출주문서.assignToSale(cls매출, b전체승인)
                                        cls매출.finance_date = m_clsSale.finance_date
                                        cls매출.slip_no = m_clsSale.slip_no
                                        bExist = do전표직접등록("승인해지", cls매출, cls매출상품)
                                        If bExist = False Then
                                            Exit Try
                                        End If
                                End Select

                                '취소처리
                                m_cls매출주문서.취소여부 = "Y"
                                bExist = m_cls매출주문서.update취소여부()
                                If bExist = False Then
                                    Exit Try
                                End If
                        End Select

                        ' Commit per order; the marker in column 25 is cleared only after the
                        ' commit, so a row whose transaction was rolled back stays pending for the
                        ' next run.
                        If bTransSet Then
                            Call DatabaseManager.commitTrans()
                        End If

                        bTransSet = False

                        b부분정상처리 = True

                        .Cells(row, 25).Text = ""
                    End If
                Next
            End With

            bReturn = True
        Catch ex As Exception
            bReturn = False

            If bTransSet Then
                Call DatabaseManager.rollbackTrans()
            End If

            bTransSet = False

            Me.Cursor = System.Windows.Forms.Cursors.Default
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' bTransSet is still True here only after an Exit Try following beginTrans; the catch path
        ' has already rolled back and reset the flag.
        If bTransSet And bReturn = False Then
            Call DatabaseManager.rollbackTrans()
        End If

        bTransSet = False

        Me.Cursor = System.Windows.Forms.Cursors.Default

        ' A full run shows success, and a run that committed some rows before stopping asks for a
        ' retry. A run that stopped before any commit shows nothing here beyond a possible error
        ' dialog. Any committed row triggers a new search, so the grid shows the stored state.
        If bReturn Then
            MsgBox("일괄처리가 정상적으로 수행되었습니다.", MsgBoxStyle.Information)
        ElseIf b부분정상처리 Then
            MsgBox("일부자료만 처리되었습니다." & vbCrLf & _
                "일괄처리 작업을 다시 시도하여 주십시오.", MsgBoxStyle.Exclamation)
        End If
        If b부분정상처리 Then
            '다시검색
            process검색()
        End If
    End Sub
    ''' <summary>
    ''' Asks ImportDialog for a file and options, seeded with the previous ones. Only when the user
    ''' selects a file are the options kept and importHTML called with the spreadPreload grid, and a
    ''' successful import is followed by a new search.
    ''' </summary>
    Private Sub process매출자료가져오기()
        Dim dlg As New ImportDialog
        Try

            dlg.m_strFilter = "엑셀파일 (*.xls)|*.xls|엑셀통합문서 (*.xlw)|*.xlw"
            dlg.m_strExcelFile = m_strExcelFile

            dlg.ShowDialog()

            If dlg.m_bSelected Then
                m_strExcelFile = dlg.m_strExcelFile
                m_b기존자료갱신 = dlg.m_b기존자료갱신
                m_b부가세포함단가 = dlg.m_b부가세포함단가
                m_b운반비추가 = dlg.m_b운반비추가
                m_d운반비단가 = dlg.m_d운반비단가

                If m_cls매출주문서.importHTML(spreadPreload, _
                                 m_strExcelFile, _
                                 m_b기존자료갱신, _
                                 m_b부가세포함단가, _
                                 m_b운반비추가, _
                                 m_d운반비단가 _
                ) Then
                    process검색()
                End If
            End If

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process엑셀파일로저장()

    End Sub

    '툴바중 인쇄미리보기 선택
    Private Sub process미리보기()

    End Sub

    '툴바중 인쇄 선택
    Private Sub process인쇄()

    End Sub

    '툴바중 닫기 선택
    Private Sub process닫기()
        ' Closing runs OrderSalesForm_Closing, which may offer the batch first.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the item form modally, passing this screen's number as caller id; errors are shown,
    ''' not thrown.
    ''' </summary>
    Private Sub process다나와상품정보()
        Try
            Dim frm상품정보보기 As New DanawaProductForm2
            With frm상품정보보기
                .m_strCallerID = getScrId(ScreenId)
                .ShowDialog()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the bank account form modally with the same caller id.
    ''' </summary>
    Private Sub process다나와계좌정보()
        Try
            Dim frm계좌정보보기 As New AccountInfoForm
            With frm계좌정보보기
                .m_strCallerID = getScrId(ScreenId)
                .ShowDialog()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the card form modally with the same caller id.
    ''' </summary>
    Private Sub process다나와카드정보()
        Try
            Dim frmform As New CardInfoForm
            With frmform
                .m_strCallerID = getScrId(ScreenId)
                .ShowDialog()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Scans item column 0 for the first false, an item without a match. When one is found, the
    ''' order's checkbox in the given column is set back to False, that item row turns light pink
    ''' and the user is told to match it first. With no item rows, or with no row reading false, it
    ''' passes.
    ''' </summary>
    Private Function check상품매칭(ByVal row As Integer, ByVal col As Integer) As Boolean
        Dim bExist As Boolean = True
        Dim i As Integer
        Dim str값 As String
        With spread매출상품.ActiveSheet
            For i = 0 To .RowCount - 1
                str값 = Trim(checknull(.GetValue(i, 0), "S")).ToLower
                If str값 = "false" Then
                    Exit For
                End If
            Next
        End With
        If str값 = "false" Then
            bExist = False
            spread매출주문서.ActiveSheet.Cells(row, col).Formula = "False"
            spread매출주문서.Refresh()
            spread매출상품.ActiveSheet.Rows(i).BackColor = Color.LightPink
            MsgBox("승인하기 전에 먼저 <다나와상품정보> 버튼을 클릭하여 만상의 상품을 찾아 연결(매칭) 하십시오.", MsgBoxStyle.Information)
        End If
        Return bExist
    End Function
    ''' <summary>
    ''' Checks item amounts against 주문가격 in m_cls매출주문서. Each special row (운반비, 추가금, 적립금) is added to
    ''' both totals, so the test is that the other rows sum to 주문가격. E.g. 주문가격 50000 with items of
    ''' 30000 and 20000 plus 운반비 3000 gives 53000 on both sides and passes; items of 30000 and 17000
    ''' with the same 운반비 give 50000 against 53000 and fail, unticking the box.
    ''' </summary>
    Private Function check상품합계(ByVal row As Integer, ByVal col As Integer) As Boolean
        Dim bExist As Boolean
        Dim r As Integer
        Dim d상품합계 As Double = 0.0
        Dim d주문금액 As Double = 0.0

        d주문금액 = m_cls매출주문서.주문가격
        bExist = True
        With spread매출상품.ActiveSheet
            For r = 0 To .RowCount - 1
                If Trim(.Cells(r, 1).Text) = "운반비" Then
                    d주문금액 += CType(checknull(.Cells(r, 4).Text, "D"), Double) '운반비
                ElseIf Trim(.Cells(r, 1).Text) = "추가금" Then
                    d주문금액 += CType(checknull(.Cells(r, 4).Text, "D"), Double) '추가금
                ElseIf Trim(.Cells(r, 1).Text) = "적립금" Then
                    d주문금액 += CType(checknull(.Cells(r, 4).Text, "D"), Double) '적립금
                End If
                d상품합계 += CType(checknull(.Cells(r, 4).Text, "D"), Double)
            Next
        End With
        If d상품합계 <> d주문금액 Then
            bExist = False
            spread매출주문서.ActiveSheet.Cells(row, col).Formula = "false"
            spread매출주문서.Refresh()
            MsgBox("주문금액과 품목의 합계금액이 일치하지 않습니다." & vbCrLf & _
                   "주문금액은 선불운반비, 추가금 및 적립금사용이 미포함된 금액입니다.", MsgBoxStyle.Exclamation)
        End If
        Return bExist
    End Function
    ''' <summary>
    ''' Takes the bank name and account number from the row's 결제방법. A bank entry counts as matched
    ''' when both 만상_은행코드 and 만상_개설번호 are set; otherwise the card entry is read and counts when both
    ''' 만상_카드구분 and 만상_카드번호 are set. A missing bank or card record returns False without a message;
    ''' an unmatched pair unticks the box and asks for matching. process일괄처리 decides by 매칭여부
    ''' instead.
    ''' </summary>
    Private Function check은행및카드매칭(ByVal row As Integer, ByVal col As Integer) As Boolean
        Dim bExist As Boolean
        Dim str결제방법 As String
        Dim str값 As String

        bExist = True
        With spread매출주문서.ActiveSheet
            str결제방법 = Trim(.Cells(row, 6).Text)
            str값 = ""
            With m_cls은행계좌
                .은행명 = getSplitValue(str결제방법, " ", 0)
                .계좌번호 = getSplitValue(str결제방법, " ", 1)
                bExist = .read레코드()
                If bExist = False Then
                    '오류발생
                    Return False
                End If

                If .만상_은행코드 = "" Or .만상_개설번호 = "" Then
                    str값 = "false"
                End If
            End With
            With m_cls신용카드
                If str값 = "false" Then
                    str값 = ""
                    .카드명 = getSplitValue(str결제방법, " ", 0)
                    .카드번호 = getSplitValue(str결제방법, " ", 1)
                    bExist = .read레코드()
                    If bExist = False Then
                        Return False
                    End If

                    If .만상_카드구분 = "" Or .만상_카드번호 = "" Then
                        str값 = "false"
                    End If
                End If
            End With

            If str값 = "false" Then
                bExist = False
                .Cells(row, col).Formula = "False"
                spread매출주문서.Refresh()
                MsgBox("승인하기 전에 먼저 <다나와은행계좌> 또는 <다나와신용카드> 버튼을 클릭하여" & vbCrLf & _
                       "만상의 은행계좌 또는 신용카드와 연결(매칭) 하십시오.", MsgBoxStyle.Exclamation)
            End If
        End With
        Return bExist
    End Function


    ''' <summary>
    ''' Handles a click on the approval (10) or cancel (11) checkbox of a row; the cell text is the
    ''' state after the click. It only reads records and changes cells: it compares the click with
    ''' the stored record read into m_cls매출주문서, reverts the box when the change is not allowed, and
    ''' sets column 25 to Y when a batch step is due or clears it when the stored state already
    ''' matches.
    ''' </summary>
    Private Sub process승인취소(ByVal row As Integer, ByVal col As Integer)
        Dim bExist As Boolean = False
        Dim str값 As String

        Try
            With spread매출주문서.ActiveSheet
                Select Case col
                    Case 10     '승인체크

                        str값 = Trim(.Cells(row, col).Text).ToLower
                        ' An unticked approval on an order stored as approved may be undone only
                        ' when its sale record can be read and neither approve_def nor cancel_def
                        ' is 1; the row is then marked pending in light blue. If the order was
                        ' never approved, the marker is just cleared.
                        If str값 = "false" Then
                            '주문테이블에서 자료읽기
                            bExist = m_cls매출주문서.read레코드()
                            If bExist = False Then
                                Exit Try
                            End If

                            If m_cls매출주문서.승인여부 = "Y" Then
                                With m_cls매출주문서
                                    m_clsSale.sale_date = Format(.승인일자.Year, "0000") & _
                                        Format(.승인일자.Month, "00") & _
                                        Format(.승인일자.Day, "00")
                                    m_clsSale.Sale_no = .승인번호
                                    bExist = m_clsSale.read레코드()
                                End With
                                If bExist = False Then
                                    .Cells(row, col).Formula = "true"
                                    spread매출주문서.Refresh()
                                    Exit Try
                                End If
                                If m_clsSale.approve_def = "1" Or m_clsSale.cancel_def = "1" Then
                                    .SetFormula(row, col, "True")
                                    spread매출주문서.Refresh()
                                    MsgBox("매출전표 일괄처리에서 이미 승인 또는 취소 처리된 자료이기 때문에" & vbCrLf & _
                                            "승인을 무효화할 수 없습니다.", MsgBoxStyle.Information)
                                    Exit Sub
                                End If

                                .Cells(row, 10).BackColor = Color.LightBlue
                                .Cells(row, 25).Text = "Y"
                            Else
                                .Cells(row, 10).BackColor = Color.White
                                .Cells(row, 25).Text = ""
                            End If

                            ' The box stays unticked; a stored cancellation re-ticks the cancel
                            ' box so the grid matches the record.
                            .Cells(row, col).Formula = "False"

                            If m_cls매출주문서.취소여부 = "Y" Then
                                .Cells(row, 11).Formula = "True"
                            End If
                        Else
                            ' Ticking approval on a row with no payment date, or with a status
                            ' other than 배송완료 and 발송완료, needs a Yes; after that the item match,
                            ' amount and bank-or-card checks must pass, each unticking the box
                            ' itself on a mismatch.
                            If Trim(.Cells(row, 8).Text) = "" Or (Trim(.Cells(row, 9).Text) <> "배송완료" And Trim(.Cells(row, 9).Text) <> "발송완료") Then
                                If MsgBox("미입금 또는 발송되지 않은 주문입니다." & vbCrLf & vbCrLf & _
                                           "입금일자가 없으면 주문일자로 처리됩니다." & vbCrLf & vbCrLf & _
                                           "승인처리 하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then
                                    .SetFormula(row, col, "False")
                                    spread매출주문서.Refresh()
                                    Exit Try
                                End If
                            End If

                            If check상품매칭(row, col) = False Then
                                Exit Try
                            End If
                            If check상품합계(row, col) = False Then
                                Exit Try
                            End If

                            If check은행및카드매칭(row, col) = False Then
                                Exit Try
                            End If

                            ' read레코드 replaces the buffer with the stored flags, so from here 승인여부
                            ' and 취소여부 hold the stored values.
                            bExist = m_cls매출주문서.read레코드()
                            If bExist = False Then
                                Exit Try
                            End If

                            '승인(기대) 표식
                            If m_cls매출주문서.승인여부 = "Y" Then
                                ' An order already approved in storage needs nothing, so its
                                ' marker is cleared; otherwise the row is marked pending in linen.
                                ' Approval and cancel are exclusive, so the cancel box is
                                ' unticked.
                                .Cells(row, 10).BackColor = Color.White
                                .Cells(row, 25).Text = ""
                            Else
                                .Cells(row, 10).BackColor = Color.Linen
                                .Cells(row, 25).Text = "Y"
                            End If

                            .Cells(row, col).Formula = "True"

                            .Cells(row, 11).Formula = "False"
                        End If
                    Case 11     '취소체크

                        str값 = Trim(.Cells(row, col).Text).ToLower
                        ' An unticked cancel on a stored cancellation becomes a pending un-cancel
                        ' (linen, Y); otherwise the marker is cleared. A stored approval re-ticks
                        ' the approval box and clears the marker.
                        If str값 = "false" Then  '취소체크가 없으면

                            bExist = m_cls매출주문서.read레코드()
                            If bExist = False Then
                                .Cells(row, col).Formula = "true"
                                spread매출주문서.Refresh()
                                Exit Try
                            End If

                            .Cells(row, col).Formula = "False"

                            '취소(기대) 표식
                            If m_cls매출주문서.취소여부 = "Y" Then
                                .Cells(row, col).BackColor = Color.Linen
                                .Cells(row, 25).Text = "Y"
                            Else
                                .Cells(row, col).BackColor = Color.White
                                .Cells(row, 25).Text = ""
                            End If

                            If m_cls매출주문서.승인여부 = "Y" Then
                                .Cells(row, 10).Formula = "True"
                                .Cells(row, 25).Text = ""
                            End If

                        Else

                            ' A ticked cancel on a stored approval needs a readable sale record
                            ' not yet handled in the sale batch, and unticks the approval box. A
                            ' stored cancellation then clears the marker, while anything else is
                            ' marked pending in red.
                            bExist = m_cls매출주문서.read레코드()
                            If bExist = False Then
                                .Cells(row, col).Formula = "False"
                                spread매출주문서.Refresh()
                                Exit Try
                            End If

                            If m_cls매출주문서.승인여부 = "Y" Then
                                With m_cls매출주문서
                                    m_clsSale.sale_date = Format(.승인일자.Year, "0000") & _
                                        Format(.승인일자.Month, "00") & _
                                        Format(.승인일자.Day, "00")
                                    m_clsSale.Sale_no = .승인번호
                                    bExist = m_clsSale.read레코드()
                                End With
                                If bExist = False Then
                                    .Cells(row, col).Formula = "False"
                                    spread매출주문서.Refresh()
                                    Exit Try
                                End If
                                If m_clsSale.approve_def = "1" Or m_clsSale.cancel_def = "1" Then
                                    .Cells(row, col).Formula = "False"
                                    spread매출주문서.Refresh()
                                    MsgBox("매출전표 일괄처리에서 이미 승인 또는 취소 처리한 자료이기 때문에" & vbCrLf & _
                                            "취소 처리할 수 없습니다.", MsgBoxStyle.Information)
                                    Exit Sub
                                End If
                                .Cells(row, 10).Formula = "False"
                            End If

                            '취소(기대) 표식
                            If m_cls매출주문서.취소여부 = "Y" Then
                                .Cells(row, col).BackColor = Color.White
                                .Cells(row, 25).Text = ""
                            Else
                                .Cells(row, col).BackColor = Color.Red
                                .Cells(row, 25).Text = "Y"
                            End If

                            .Cells(row, col).Formula = "True"
                        End If
                End Select
            End With
            bExist = True
        Catch ex As Exception
            bExist = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Before closing, looks for any row still marked Y and offers to run the batch; the close goes
    ''' ahead either way, and the work status is cleared.
    ''' </summary>
    Private Sub OrderSalesForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim i As Integer
        Dim str값 As String = ""
        With spread매출주문서.ActiveSheet
            For i = 0 To .RowCount - 1
                str값 = Trim(checknull(.GetValue(i, 25), "S"))
                If str값.ToUpper = "Y" Then Exit For
            Next
            If str값 = "Y" Then
                If MsgBox("승인 또는 취소 체크한 후 일괄처리를 하지 않은 자료가 있습니다." & vbCrLf & _
                               "일괄처리 하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) = MsgBoxResult.Yes Then
                    '일괄처리
                    process일괄처리()
                End If
            End If
        End With

        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' Both deactivation and activation set this screen's work status to an empty string.
    ''' </summary>
    Private Sub OrderSalesForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Any mouse movement over the form restarts the screen-saver timer, as do activation, grid
        ' navigation and searches.
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub

    ''' <summary>
    ''' Guards the one-time setup in the first Activated event.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    ''' <summary>
    ''' The first activation maximizes the form, switches the search box to Hangul input when
    ''' configured and focuses it; later activations only reset the timer and the status.
    ''' </summary>
    Private Sub OrderSalesForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Date.Now

        Try
            Call cls작업상태.update작업상태(ScreenId, "")

            If m_bFirstRun Then
                setMaximize(Me)

                If g_작업환경.b한글IME Then
                    ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
                End If

                ed검색어.Focus()

                m_bFirstRun = False
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps handlers muted during setup; a throw from initForms or the first search sets m_b오류발생
    ''' and closes the form before it is used.
    ''' </summary>
    Private Sub OrderSalesForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bExist As Boolean = True

        m_bDoEvents = False

        Try
            initForms()

            bExist = process검색()
            If bExist = False Then Exit Try

        Catch ex As Exception
            bExist = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        If bExist = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If

        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' The three filter boxes act as one choice: a change to one clears the other two with handlers
    ''' muted, so those changes run no searches of their own, and then a single search runs.
    ''' </summary>
    Private Sub chk전체_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk전체.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        m_bDoEvents = False

        chk승인.Checked = False
        chk취소.Checked = False

        m_bDoEvents = True

        process검색()
    End Sub

    ''' <summary>
    ''' Same pattern as chk전체_CheckedChanged, for the approved filter.
    ''' </summary>
    Private Sub chk승인_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk승인.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        m_bDoEvents = False

        chk전체.Checked = False
        chk취소.Checked = False

        m_bDoEvents = True

        process검색()
    End Sub

    ''' <summary>
    ''' Same pattern as chk전체_CheckedChanged, for the cancelled filter.
    ''' </summary>
    Private Sub chk취소_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk취소.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        m_bDoEvents = False

        chk전체.Checked = False
        chk승인.Checked = False

        m_bDoEvents = True

        process검색()
    End Sub

    ''' <summary>
    ''' Dispatches by tool key; the last four keys are literal strings with no constant, so they
    ''' must match the toolbar's keys exactly.
    ''' </summary>
    Private Sub ToolbarsManager2_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager2.ToolClick
        If Not m_bDoEvents Then Exit Sub

        Dim str As String = e.Tool.Key

        If str = key일괄처리 Then
            '일괄처리
            process일괄처리()
        ElseIf str = key매출자료가져오기 Then
            '매출자료가져오기
            process매출자료가져오기()
        ElseIf str = key다나와상품정보 Then
            '다나와상품정보
            process다나와상품정보()
        ElseIf str = key다나와은행계좌 Then
            process다나와계좌정보()
        ElseIf str = key다나와카드정보 Then
            process다나와카드정보()
        ElseIf str = "엑셀파일로저장" Then
            process엑셀파일로저장()
        ElseIf str = "미리보기" Then
            process미리보기()
        ElseIf str = "인쇄" Then
            process인쇄()
        ElseIf str = "닫기" Then
            process닫기()
        End If
    End Sub

    ''' <summary>
    ''' Entering a row loads its items and refills m_cls매출주문서, so a checkbox click that follows is
    ''' checked against that row's order.
    ''' </summary>
    Private Sub spread매출주문서_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread매출주문서.LeaveCell
        If Not m_bDoEvents Then Exit Sub

        g_작업환경.화면보호기_시작시간 = Date.Now

        display매출상품목록(e.NewRow)
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not m_bDoEvents Then Exit Sub

        process검색()
    End Sub

    ''' <summary>
    ''' Checkbox clicks go to process승인취소 with the clicked row and column.
    ''' </summary>
    Private Sub spread매출주문서_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread매출주문서.ButtonClicked
        If Not m_bDoEvents Then Exit Sub

        process승인취소(e.Row, e.Column)
    End Sub

    ''' <summary>
    ''' Enter searches and Escape closes; the up keys move focus to chk취소 and the down keys to
    ''' dt시작일자.
    ''' </summary>
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If Not m_bDoEvents Then Exit Sub
        Select Case e.KeyValue
            Case 13 ' Enter
                process검색()
            Case 38, 33 'up, page-up
                chk취소.Focus()
            Case 40, 34 'down, page-down
                dt시작일자.Focus()
            Case 27 ' Escape
                process닫기()
        End Select
    End Sub
    ''' <summary>
    ''' Driven by chk전체승인. When ticked, each row that is not 주문취소, has a payment date and has both
    ''' boxes unticked is checked like a manual approval, then ticked and marked; the first row
    ''' failing a check stops the loop and leaves later rows untouched. When unticked, rows marked Y
    ''' with approval ticked are unticked and unmarked, including rows the user ticked by hand.
    ''' </summary>
    Private Sub process전체승인()
        Dim col As Integer
        Dim i As Integer
        Dim str값승인 As String
        Dim str값취소 As String
        Dim str값표시 As String

        With spread매출주문서.ActiveSheet
            For i = 0 To .RowCount - 1
                .ActiveRowIndex = i
                ' Each row is loaded because the checks read the item grid and take 주문가격 from the
                ' buffer that this load fills.
                display매출상품목록(i)
                col = 10
                str값승인 = Trim(.Cells(i, col).Text).ToLower
                str값취소 = Trim(.Cells(i, 11).Text).ToLower
                str값표시 = Trim(.Cells(i, 25).Text).ToUpper
                If Trim(.Cells(i, 9).Text) <> "주문취소" And Trim(.Cells(i, 8).Text) <> "" Then
                    If chk전체승인.Checked And str값승인 = "false" And str값취소 = "false" Then
                        If check상품매칭(i, col) = False Then
                            Exit For
                        End If
                        If check상품합계(i, col) = False Then
                            Exit For
                        End If
                        If check은행및카드매칭(i, col) = False Then
                            Exit For
                        End If
                        .Cells(i, col).Formula = "True"
                        .Cells(i, 25).Text = "Y"
                    ElseIf chk전체승인.Checked = False And str값표시 = "Y" And str값승인 = "true" Then  '전체승인 체크해제시 승인만 자동체크
                        .Cells(i, col).Formula = "False"
                        .Cells(i, 25).Text = ""
                    End If
                End If
            Next
        End With
    End Sub
    ''' <summary>
    ''' Driven by chk전체취소. When ticked, every row with both boxes unticked gets cancel ticked and
    ''' marked, with no item load, status test or record check. When unticked, rows marked Y with
    ''' cancel ticked are unticked and unmarked.
    ''' </summary>
    Private Sub process전체취소()
        Dim col As Integer
        Dim i As Integer
        Dim str값승인 As String
        Dim str값취소 As String
        Dim str값표시 As String

        With spread매출주문서.ActiveSheet
            For i = 0 To .RowCount - 1
                .ActiveRowIndex = i
                col = 11
                str값승인 = Trim(.Cells(i, 10).Text).ToLower
                str값취소 = Trim(.Cells(i, col).Text).ToLower
                str값표시 = Trim(.Cells(i, 25).Text).ToUpper

                If chk전체취소.Checked And str값승인 = "false" And str값취소 = "false" Then
                    .Cells(i, col).Formula = "True"
                    .Cells(i, 25).Text = "Y"
                ElseIf chk전체취소.Checked = False And str값표시 = "Y" And str값취소 = "true" Then '전체취소 체크해제시 취소만 자동체크 
                    .Cells(i, col).Formula = "False"
                    .Cells(i, 25).Text = ""
                End If
            Next
        End With
    End Sub
    Private Sub chk전체승인_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk전체승인.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        process전체승인()
    End Sub
    Private Sub chk전체취소_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk전체취소.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        process전체취소()
    End Sub

    ''' <summary>
    ''' Escape in either grid closes the form, as it does in the search box.
    ''' </summary>
    Private Sub spread매출주문서_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread매출주문서.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case 27 ' Escape
                process닫기()
        End Select
    End Sub

    Private Sub spread매출상품_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread매출상품.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case 27 ' Escape
                process닫기()
        End Select
    End Sub
End Class
