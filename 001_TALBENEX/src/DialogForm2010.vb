Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

''' <summary>
''' 2010: batch processing of the purchase orders received into the buy tables (buy, buy_item), the
''' purchase counterpart of 2020 (SalesBatchForm): ticking 승인 turns a purchase into a 매입 voucher,
''' clearing it removes the voucher again, and 취소 marks a purchase as cancelled.
''' </summary>
Partial Public Class DialogForm2010
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shown as the window title and written into every error message and log record here;
    ''' cls공통.getScrId derives from it the screen number used to look up user rights.
    ''' </summary>
    Public Const ScreenId As String = "2010-매입거래 일괄처리"

    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set when the first load fails or throws, just before the form closes itself.
    ''' </summary>
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' Set once in initForms from the plug-in key check. While it is False, the state check boxes
    ''' stay disabled and get검색조건 caps the list at five rows.
    ''' </summary>
    Private m_b독립몰인증여부 As Boolean = False

    ''' <summary>
    ''' Codes for the five kinds of change process일괄처리 can make to a purchase, picked by comparing
    ''' the ticked state with the stored one.
    ''' </summary>
    Private Class cls처리방법
        Public Const 승인 As String = "1"
        Public Const 승인해지 As String = "2"
        Public Const 승인해지후취소 As String = "3"
        Public Const 취소 As String = "4"
        Public Const 취소해지 As String = "5"

        ''' <summary>
        ''' Gives the label used in the batch log messages; an unknown code gives "".
        ''' </summary>
        Public Shared Function 명칭(ByVal 작업종류 As String) As String
            Select Case 작업종류
                Case 승인 : Return "승인"
                Case 승인해지 : Return "승인해지"
                Case 승인해지후취소 : Return "승인해지후취소"
                Case 취소 : Return "취소"
                Case 취소해지 : Return "취소_해지"
            End Select
            Return ""
        End Function
    End Class

    ''' <summary>Columns of the purchase list as clsBuy.loadspread매입전표리스트 fills them.</summary>
    Enum COL_LIST
        승인
        취소
        거래일자
        매입번호
        거래처명
        거래처코드
        품명
        수량
        단가
        외상
        현금
        계좌입금
        카드결제
        합계금액
        부가세
        문서타입
        계좌번호
        카드번호
        경리일자
        전표번호
        비고
        참조번호
        수정여부
        ''' <summary>
        ''' Not a column: its value is the number of columns (23). initSpread uses it as a loop
        ''' bound, and it is passed to loadspread매입전표리스트.
        ''' </summary>
        COUNT
    End Enum

    ''' <summary>
    ''' One database field per COL_LIST column, in the same order: 23 entries for 23 columns. The
    ''' last entry is empty because 수정여부 is a screen-only flag set by ButtonClicked.
    ''' </summary>
    Private str매입전표FieldArray() As String = {"승인", "취소", "buy_date", "buy_no", "거래처명", "cust_code", "품명", "수량", "단가",
                                               "credit_amt", "cash_amt", "bank_open_amt", "card_amt", "합계금액", "tot_vat", "docu_type",
                                               "계좌번호", "카드번호", "finance_date", "slip_no", "remarks", "ref_no", ""}

    ''' <summary>Items in the layout cls자동분개.상품관련자료기록_일괄처리 reads (8 수량 ... 14 품번).</summary>
    Private str상품리스트FieldArray() As String = {"buy_no", "ser_no", "상품분류명", "상품제조사", "상품모델명", "상품명", "상품규격", "상품단위",
                                                "qty", "cost", "amt", "vat", "합계금액", "remarks", "상품코드"}
    ''' <summary>
    ''' Index of "상품명" in str상품리스트FieldArray (buy_no is 0, so 상품명 is 5); process일괄처리 reads the first
    ''' item's name from this column.
    ''' </summary>
    Private Const COL_상품_품명 As Integer = 5

    ''' <summary>
    ''' Holds the keys and approve/cancel flags of the current row. getValuespread매입전표리스트 fills it
    ''' from the grid, get레코드 refreshes it from the table, and displaySpread상품리스트 reads its buy_date
    ''' and buy_no.
    ''' </summary>
    Private m_clsBuy As New clsBuy(ScreenId)
    Private m_clsBuyItem As New clsBuyItem(ScreenId)
    Private m_전표 As New cls전표(ScreenId)
    Private m_검색조건 As New cls전표검색조건
    Private m_사용권한 As New cls사용권한("")

    ''' <summary>
    ''' While False, every event handler returns at once, so changes the code makes itself (setting
    ''' the date, unticking check boxes, loading grids) start no new search or processing.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Makes the maximize and focus in Activated happen only on the first activation.
    ''' </summary>
    Private m_bFirstRun As Boolean = True

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "초기화"
    ''' <summary>
    ''' Every column starts as locked text. Only the two check-box columns are then unlocked, so 승인
    ''' and 취소 are the only cells a user can edit.
    ''' </summary>
    Private Sub initSpread()
        Dim ct As New TextCellType
        Dim nct As New NumberCellType
        cls공통.setNumCellValue(nct, 0)
        Dim ck As New CheckBoxCellType
        With spread매입전표리스트.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            For i As Integer = 0 To COL_LIST.COUNT - 1
                .Columns(i).CellType = ct
                .Columns(i).Locked = True
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next
            ' Relies on the enum order: 외상 through 부가세 are six adjacent columns (9 to 14), and all
            ' of them get the number cell type.
            For i As Integer = COL_LIST.외상 To COL_LIST.부가세
                .Columns(i).CellType = nct
            Next
            .Columns(COL_LIST.승인).CellType = ck
            .Columns(COL_LIST.취소).CellType = ck
            .Columns(COL_LIST.승인).Locked = False
            .Columns(COL_LIST.취소).Locked = False
            ' The item columns show only in single-item mode (loadspread매입전표리스트 fills them then).
            For Each i As Integer In New Integer() {COL_LIST.품명, COL_LIST.수량, COL_LIST.단가}
                .Columns(i).Visible = g_작업환경.b매입일괄처리_단일품목사용여부
            Next
        End With
        With spread상품리스트.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            For i As Integer = 0 To .ColumnCount - 1
                .Columns(i).CellType = ct
                .Columns(i).Locked = True
            Next
            ' Columns 8 to 12 are qty, cost, amt, vat and 합계금액 in str상품리스트FieldArray.
            For i As Integer = 8 To 12
                .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Right
            Next
        End With
        cls공통.spread키재정의(spread매입전표리스트, False)
        cls공통.spread키재정의(spread상품리스트, False)
    End Sub

    ''' <summary>
    ''' The batch tool is disabled first and enabled only if a rights record is read and grants any
    ''' of 모든, 추가, 수정 or 폐기. A deny right throws, which the Load handler reports before closing the
    ''' form.
    ''' </summary>
    Private Sub setAuthority()
        utbm1.Tools("일괄처리").SharedProps.Enabled = False
        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드() = True Then
                If .have거부권한() Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If
                If .have모든권한() Or .have추가권한() Or .have수정권한() Or .have폐기권한() Then
                    utbm1.Tools("일괄처리").SharedProps.Enabled = True
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' The key check must come before the first load, because get검색조건 copies its result into the
    ''' search limits. The result of that first load decides whether Load keeps the form open.
    ''' </summary>
    Public Function initForms() As Boolean
        cls공통.set윈도우제목(Me, ScreenId)
        m_b독립몰인증여부 = g_작업환경.환경설정.valid인증키4(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_독립몰인증키)
        setAuthority()
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        ' Load has set m_bDoEvents to False, so this value change and the check-box change below
        ' start no search of their own.
        dt거래일자.Value = g_작업환경.작업일자
        chk검색일자고정.Checked = True
        chk전체.Checked = True
        ' Without the plug-in key, the list shows all states and at most five purchases.
        If Not m_b독립몰인증여부 Then
            chk전체.Enabled = False
            chk승인.Enabled = False
            chk취소.Enabled = False
        End If
        initSpread()
        Return displayspread매입전표리스트()
    End Function
#End Region

#Region "검색"
    ''' <summary>
    ''' Always searches a single day: 종료일자 is set equal to 거래일자. The row limit is 0 with the plug-in
    ''' key and 5 without it.
    ''' </summary>
    Private Sub get검색조건()
        With m_검색조건
            .거래일자 = dt거래일자.Value.Date
            .종료일자 = .거래일자
            .전표종류 = ""
            .str검색어 = Trim(ed검색어.Text)
            .b검색일자고정 = chk검색일자고정.Checked
            .제약_b독립몰인증여부 = m_b독립몰인증여부
            .제약_n자료최대개수 = IIf(m_b독립몰인증여부, 0, 5)
        End With
    End Sub

    ''' <summary>
    ''' Clears the totals and the item grid before loading. n전표개수 and d매입금액 are read after
    ''' loadspread매입전표리스트 has filled them. If rows come back, the first row becomes current, its
    ''' keys go into m_clsBuy and its items are shown. Any exception makes the result False.
    ''' </summary>
    Private Function displayspread매입전표리스트() As Boolean
        Dim b_return As Boolean = False
        Try
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            get검색조건()
            lb자료개수.Text = ""
            lb매입금액.Text = ""
            spread상품리스트.ActiveSheet.RowCount = 0
            b_return = m_clsBuy.loadspread매입전표리스트(spread매입전표리스트, str매입전표FieldArray, COL_LIST.COUNT, m_검색조건,
                                                      chk전체.Checked, chk승인.Checked, chk취소.Checked, False)
            If b_return Then
                lb자료개수.Text = Format(m_검색조건.n전표개수, "#,##0") & "건"
                lb매입금액.Text = cls작업환경.format_internal(m_검색조건.d매입금액)
                If spread매입전표리스트.ActiveSheet.RowCount > 0 Then
                    spread매입전표리스트.ActiveSheet.ActiveRowIndex = 0
                    getValuespread매입전표리스트(0)
                    displaySpread상품리스트()
                End If
            End If
        Catch ex As Exception
            b_return = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
        ' This turns events back on even when the function is called from Load or process일괄처리;
        ' those callers set the flag themselves afterwards.
        m_bDoEvents = True
        Return b_return
    End Function

    ''' <summary>
    ''' Shows the items of whichever purchase m_clsBuy currently holds, so m_clsBuy must be filled
    ''' for the intended row before this is called.
    ''' </summary>
    Private Function displaySpread상품리스트() As Boolean
        Return m_clsBuyItem.loadSpread상품리스트(spread상품리스트, str상품리스트FieldArray, str상품리스트FieldArray.Length,
                                              m_clsBuy.buy_date, m_clsBuy.buy_no, False)
    End Function

    ''' <summary>
    ''' Turns the check-box values into the table's flags. For example, a ticked 승인 cell has the
    ''' value True, CStr gives "True", and approve_def becomes "1"; any other value gives "0".
    ''' </summary>
    Private Sub getValuespread매입전표리스트(ByVal row As Integer)
        With spread매입전표리스트.ActiveSheet
            m_clsBuy.approve_def = IIf(CStr(.Cells(row, COL_LIST.승인).Value) = "True", "1", "0")
            m_clsBuy.cancel_def = IIf(CStr(.Cells(row, COL_LIST.취소).Value) = "True", "1", "0")
            m_clsBuy.buy_date = Trim(.Cells(row, COL_LIST.거래일자).Text)
            m_clsBuy.buy_no = CInt(cls공통.checknull(Trim(.Cells(row, COL_LIST.매입번호).Text), "N"))
        End With
    End Sub

    ''' <summary>
    ''' Also restarts the screen-saver timer, because a search counts as user activity.
    ''' </summary>
    Private Sub process검색()
        g_작업환경.화면보호기_시작시간 = Now
        displayspread매입전표리스트()
    End Sub
#End Region

#Region "일괄처리"
    ''' <summary>
    ''' Handles every row whose 승인 or 취소 was changed, each in its own transaction: the stored state
    ''' is read again and compared with the ticked one to pick the processing (cls처리방법).
    ''' </summary>
    Private Sub process일괄처리()
        ' True only between beginTrans and commitTrans, so the rollbacks below run only for a
        ' transaction that is still open.
        Dim b_trans As Boolean = False
        Dim n_ok_cnt As Integer = 0
        Dim n_error_cnt As Integer = 0
        ' Detail logging is switched off for the whole batch, and this saved value is put back
        ' after the loop, even when an error occurs.
        Dim bl_log As Boolean = g_작업환경.b로그기록여부_전표상세
        Dim cls_auto분개 As New cls자동분개
        Dim cls_banks As New cls은행계좌내역(ScreenId)
        Dim cls_cards As New cls카드내역(ScreenId)
        Dim cls_거래처 As New cls거래처마스터(ScreenId)
        Dim cls_카드마스터 As New cls신용카드(ScreenId)

        ' Guards against the call when setAuthority has left the tool disabled.
        If utbm1.Tools("일괄처리").SharedProps.Enabled = False Then Return
        Try
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            g_작업환경.b로그기록여부_전표상세 = False

            For row As Integer = 0 To spread매입전표리스트.ActiveSheet.RowCount - 1
                ' Only rows that ButtonClicked has marked are handled.
                If spread매입전표리스트.ActiveSheet.Cells(row, COL_LIST.수정여부).Text <> "True" Then Continue For

                spread매입전표리스트.ActiveSheet.ActiveRowIndex = row
                getValuespread매입전표리스트(row)
                Dim str승인 As String = m_clsBuy.approve_def
                Dim str취소 As String = m_clsBuy.cancel_def
                ' The stored state, read again.
                If m_clsBuy.get레코드() = False Then Exit For
                ' A row ticked and then unticked again matches its stored state and is skipped.
                If str승인 = m_clsBuy.approve_def And str취소 = m_clsBuy.cancel_def Then Continue For

                Dim str처리방법 As String = ""
                ' A ticked 취소 means cancel, or unapprove and then cancel if the purchase is stored
                ' as approved. Otherwise, a stored cancel means undo the cancel. Example: the
                ' screen shows 승인 0 and 취소 0, and the table has approve 0 and cancel 1, so the
                ' result is 취소해지.
                If str취소 = "1" Then
                    If m_clsBuy.approve_def = "0" Then
                        str처리방법 = cls처리방법.취소
                    ElseIf m_clsBuy.approve_def = "1" Then
                        str처리방법 = cls처리방법.승인해지후취소
                    End If
                ElseIf m_clsBuy.cancel_def = "1" Then
                    str처리방법 = cls처리방법.취소해지
                End If
                ' The approval changes are checked only when no cancel case applied. Because
                ' ButtonClicked keeps 승인 and 취소 exclusive, a ticked 승인 always has 취소 "0" here.
                If str처리방법 = "" And str승인 = "1" And m_clsBuy.approve_def = "0" Then str처리방법 = cls처리방법.승인
                If str처리방법 = "" And str승인 = "0" And m_clsBuy.approve_def = "1" Then str처리방법 = cls처리방법.승인해지
                ' Any other combination is skipped and not counted as an error.
                If str처리방법 = "" Then Continue For

                ' The item grid is reloaded for this row, because assignBuyToFields and
                ' 상품관련자료기록_일괄처리 both read from it.
                displaySpread상품리스트()
                Dim str품명 As String = ""
                If spread상품리스트.ActiveSheet.RowCount >= 1 Then str품명 = spread상품리스트.ActiveSheet.Cells(0, COL_상품_품명).Text
                m_전표.assignBuyToFields(m_clsBuy, m_clsBuyItem, spread상품리스트.ActiveSheet.RowCount, str품명)

                ' A card purchase books the card company as a client (as the voucher editors do).
                If m_전표.카드구분 <> "" And m_전표.카드번호 <> "" Then
                    cls_카드마스터.카드구분 = m_전표.카드구분
                    cls_카드마스터.카드번호 = m_전표.카드번호
                    cls_카드마스터.get신용카드레코드()
                    cls_거래처.initAll()
                    cls_거래처.거래처명 = m_전표.카드구분 & m_전표.카드번호 & cls_카드마스터.카드명
                    If cls_거래처.exist거래처명(cls_거래처.거래처명) = False Then
                        cls_거래처.write거래처마스터레코드(cls_거래처, DatabaseManager.cls작업종류.추가, False)
                    End If
                    m_전표.카드사코드 = cls_거래처.거래처코드
                End If

                Dim b_success As Boolean = False
                Dim str로그구분 As String = "자료일괄처리"
                ' Built before processing starts, so for 승인 it shows the voucher number as it was
                ' before being reset to 0.
                Dim str로그메세지 As String = "매입일괄처리: " & cls처리방법.명칭(str처리방법) & " [" & m_전표.전표종류명 & ", " _
                                          & m_전표.거래일자.ToShortDateString & ", " & m_전표.전표번호 & ", " & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
                Try
                    If g_작업환경.b로그기록여부_일괄처리 Then cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그메세지 & " 시작", str로그구분, "1", "", 0)

                    DatabaseManager.beginTrans()
                    b_trans = True
                    Select Case str처리방법
                        Case cls처리방법.승인
                            ' The number that write전표레코드 leaves in 전표번호 is later copied into
                            ' slip_no, and update승인처리 stores it with the purchase.
                            m_전표.전표번호 = 0
                            If m_전표.write전표레코드(ScreenId, m_전표, DatabaseManager.cls기록종류.추가) = False Then Exit Try
                            If g_작업환경.b단일계좌사용 = False Then
                                If cls은행계좌내역.write계좌내역임시레코드_일괄처리(m_전표, DatabaseManager.cls기록종류.추가) = False Then Exit Try
                            End If
                            If g_작업환경.b단일카드사용 = False Then
                                If cls카드내역.write카드내역임시레코드_일괄처리(m_전표, DatabaseManager.cls기록종류.추가) = False Then Exit Try
                            End If
                            ' On MySQL tables without transactions the rows already written are removed by hand.
                            Dim nStep As Integer = 0
                            ' nStep counts the steps that succeeded, and each step runs only if
                            ' the one before it did. Example: if 거래처관련자료기록 fails, nStep is 3, so
                            ' the MySQL cleanup removes the 상품 and 전표 data (nStep >= 1 and >= 3)
                            ' but not the 거래처 data (which needs >= 4), and then deletes the
                            ' voucher record.
                            If cls_auto분개.상품관련자료기록_일괄처리(ScreenId, m_전표, spread상품리스트) Then nStep = 1
                            If nStep = 1 AndAlso m_전표.update매출원가(ScreenId) Then nStep = 2
                            If nStep = 2 AndAlso cls_auto분개.전표관련자료기록(ScreenId, m_전표, True) Then nStep = 3
                            If nStep = 3 AndAlso cls_auto분개.거래처관련자료기록(ScreenId, m_전표) Then nStep = 4
                            If nStep = 4 AndAlso m_전표.무결성검사() Then nStep = 5
                            m_clsBuy.slip_no = m_전표.전표번호
                            If nStep = 5 AndAlso m_clsBuy.update승인처리() Then nStep = 6
                            If nStep < 6 Then
                                If g_작업환경.DB종류 = "MYSQL" Then
                                    If nStep >= 1 Then cls_auto분개.상품관련자료삭제(ScreenId, m_전표, False)
                                    If nStep >= 3 Then cls_auto분개.전표관련자료삭제(ScreenId, m_전표, True)
                                    If nStep >= 4 Then cls_auto분개.거래처관련자료삭제(ScreenId, m_전표)
                                    m_전표.delete전표레코드(ScreenId, False)
                                End If
                                ' Leaves b_success False and the transaction open, so the code
                                ' after the Try rolls it back and counts the row as an error.
                                Exit Try
                            End If
                        Case cls처리방법.취소
                            If m_clsBuy.update취소처리() = False Then Exit Try
                        Case cls처리방법.취소해지
                            If m_clsBuy.update취소해지처리() = False Then Exit Try
                        ' Removes the voucher data in the order 상품, 전표, 거래처, then the voucher
                        ' record, and finally clears the approval. For 승인해지후취소 the cancel mark is
                        ' also set in the same transaction, so the two succeed or fail together.
                        Case cls처리방법.승인해지, cls처리방법.승인해지후취소
                            If cls_auto분개.상품관련자료삭제(ScreenId, m_전표, False) = False Then Exit Try
                            If cls_auto분개.전표관련자료삭제(ScreenId, m_전표, True) = False Then Exit Try
                            If cls_auto분개.거래처관련자료삭제(ScreenId, m_전표) = False Then Exit Try
                            If m_전표.delete전표레코드(ScreenId, False) = False Then Exit Try
                            If m_clsBuy.update승인해지처리() = False Then Exit Try
                            If str처리방법 = cls처리방법.승인해지후취소 Then
                                If m_clsBuy.update취소처리() = False Then Exit Try
                            End If
                    End Select

                    ' The temporary account and card lines of this voucher have been used.
                    If g_작업환경.b단일계좌사용 = False Then cls_banks.delete계좌내역임시레코드(m_전표.거래일자, m_전표.전표번호)
                    If g_작업환경.b단일카드사용 = False Then cls_cards.delete카드내역임시레코드(m_전표.거래일자, m_전표.전표번호)

                    ' After the commit, the row's 수정여부 mark is cleared so that a later batch run
                    ' does not process the row again.
                    DatabaseManager.commitTrans()
                    b_trans = False
                    b_success = True
                    spread매입전표리스트.ActiveSheet.Cells(row, COL_LIST.수정여부).Text = ""
                    n_ok_cnt += 1
                Catch ex As Exception
                    disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
                End Try
                ' Runs after an Exit Try or a caught exception alike. Each row gets its own
                ' transaction, so a failure rolls back only that row.
                If b_trans Then DatabaseManager.rollbackTrans()
                b_trans = False
                If Not b_success Then n_error_cnt += 1
                If g_작업환경.b로그기록여부_일괄처리 Then
                    cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그메세지 & IIf(b_success, " 완료", " 실패"), str로그구분, "1", "", 0)
                End If
            Next
        Catch ex As Exception
            ' Reached only for errors outside a row's inner Try, such as a failing get레코드 or a
            ' failing item load. The rollback is still guarded by b_trans.
            If b_trans Then DatabaseManager.rollbackTrans()
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        g_작업환경.b로그기록여부_전표상세 = bl_log
        Me.Cursor = Cursors.Default
        m_bDoEvents = True

        ' After any failure, the list is not reloaded, so the failed rows keep their ticks and
        ' 수정여부 marks for a retry. The list is reloaded only when every attempted row succeeded and
        ' at least one did.
        If n_error_cnt > 0 Then
            MsgBox("일괄처리 중 오류가 발생되어 처리되지 않는 자료가 있습니다." & vbCrLf & vbCrLf & "일괄처리 작업을 다시 시도하여 주시기 바랍니다.", MsgBoxStyle.Information)
        ElseIf n_ok_cnt >= 1 Then
            displayspread매입전표리스트()
        End If
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub
#End Region

#Region "폼 이벤트"
    ''' <summary>
    ''' Events stay off until initForms has finished. Whether it returns False or throws, the error
    ''' flag is set and the form closes.
    ''' </summary>
    Private Sub DialogForm2010_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_bDoEvents = False
            If initForms() = False Then
                m_b오류발생 = True
                Me.Close()
                Exit Sub
            End If
            m_bDoEvents = True
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The work status is updated on every activation; maximizing and focusing happen only the
    ''' first time.
    ''' </summary>
    Private Sub DialogForm2010_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(ScreenId, "")
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            ed검색어.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Clears this screen's work status when the form closes.
    ''' </summary>
    Private Sub DialogForm2010_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub DialogForm2010_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If m_bDoEvents = False Then Exit Sub
        If e.KeyCode = Keys.Escape Then process닫기()
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbm1.ToolClick
        If m_bDoEvents = False Then Return
        Select Case e.Tool.Key
            Case "일괄처리" : process일괄처리()
            Case "닫기" : process닫기()
        End Select
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Return
        process검색()
    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If m_bDoEvents = False Then Return
        If e.KeyCode = Keys.Enter Then process검색()
    End Sub

    Private Sub dt거래일자_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt거래일자.ValueChanged
        If m_bDoEvents = False Then Return
        process검색()
    End Sub

    ''' <summary>
    ''' Makes the three boxes act like radio buttons: ticking one unticks the others with events
    ''' suppressed. Unticking the only ticked box leaves none ticked, and a search still runs.
    ''' </summary>
    Private Sub chk상태_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk전체.CheckedChanged, chk승인.CheckedChanged, chk취소.CheckedChanged
        If m_bDoEvents = False Then Return
        If CType(sender, CheckBox).Checked Then
            m_bDoEvents = False
            For Each chk As CheckBox In New CheckBox() {chk전체, chk승인, chk취소}
                If Not chk Is sender Then chk.Checked = False
            Next
            m_bDoEvents = True
        End If
        process검색()
    End Sub

    ''' <summary>
    ''' Ignores moves within the same row and moves off the grid; otherwise it loads the new row's
    ''' keys and shows its items.
    ''' </summary>
    Private Sub spread매입전표리스트_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread매입전표리스트.LeaveCell
        If m_bDoEvents = False Or e.NewRow = e.Row Or e.NewRow < 0 Then Return
        getValuespread매입전표리스트(e.NewRow)
        displaySpread상품리스트()
    End Sub

    ''' <summary>승인 and 취소 exclude each other; a ticked row is marked for 일괄처리.</summary>
    Private Sub spread매입전표리스트_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread매입전표리스트.ButtonClicked
        If m_bDoEvents = False Then Return
        With spread매입전표리스트.ActiveSheet
            Select Case e.Column
                Case COL_LIST.승인, COL_LIST.취소
                    If CStr(.Cells(e.Row, e.Column).Value) = "True" Then
                        ' Ticking one check box unticks the other in the same row, so a row never
                        ' carries both states.
                        .Cells(e.Row, IIf(e.Column = COL_LIST.승인, COL_LIST.취소, COL_LIST.승인)).Formula = "False"
                    End If
                    ' The row is marked even when a box is unticked. process일괄처리 compares the row
                    ' with the stored record anyway, so marking a row that has not really changed
                    ' is harmless.
                    .Cells(e.Row, COL_LIST.수정여부).Text = "True"
            End Select
        End With
    End Sub
#End Region
End Class
