' Runs batch settlement over the order grid. Each row flagged "Y" in column 35 that has a date in
' column 3 is loaded into m_주문서 and compared with its stored copy read through cls허브메카주문서. That
' comparison picks one action: approve, void approval, cancel, void cancel, or void approval and
' cancel. The action writes or deletes sale/buy records or vouchers inside one transaction per
' row. The form-level objects m_주문서, m_Sale, m_Buy, m_은행계좌, m_신용카드 and m_전표 carry state between
' steps, so display주문상품목록 and getSpreadValue must run before the database read. The file also
' imports settlement data per selected account, opens the product, account and card info forms,
' and runs three grid checks that mark a cell False when mappings or totals do not match.
Option Strict Off
Option Explicit On

Imports FarPoint.Win
Imports FarPoint.Win.Spread

Partial Public Class OrderSettlementForm
	Inherits System.Windows.Forms.Form

	'콜러ID(공통)
	
	'자료ID(공통)
	
	'내부변수(공통)

    Private Sub process일괄처리()
        ' bRtn holds the result of the latest step. It stays False after any failed read or write
        ' and decides at PROC_EXIT whether to roll back and which message appears.
        Dim bRtn As Boolean = False
        ' trans is True only between beginTrans and commitTrans for the current row, so both the
        ' Catch block and PROC_EXIT roll back only a transaction that is actually open.
        Dim trans As Boolean = False
        ' Set True once at least one row has committed. When bRtn is False, it turns the final
        ' message into a partial-processing warning, and it triggers the grid reload.
        Dim b처리여부 As Boolean
        ' These header and item objects are created once and reused for every row as the targets
        ' of assignToSale/assignToBuy and as the records written or reversed.
        Dim h_Sale As New clsSale("")
        Dim i_Sale As New clsSaleItem("")
        Dim h_Buy As New clsBuy("")
        Dim i_Buy As New clsBuyItem("")
        ' Passed to assignToSale/assignToBuy. Each processed row starts at True and drops to False
        ' when the first product row's column 10 reads "false".
        Dim 승인상세여부 As Boolean
        Dim b계좌매핑 As Boolean
        Dim b카드매핑 As Boolean
        Dim 사업장코드 As String
        Dim 승인여부 As String
        Dim 정산자료종류 As String = ""
        ' h holds the database copy of the current order. Its 승인여부, 취소여부, 승인번호 and 전표번호 are
        ' compared with the on-screen values in m_주문서 to choose the action.
        Dim h As cls허브메카주문서 = New cls허브메카주문서(ScreenId)

        trans = False
        b처리여부 = False
        승인상세여부 = False
        b계좌매핑 = False
        b카드매핑 = False

        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            With spread주문서.ActiveSheet

                ' Rows are handled one at a time, each with its own transaction. A failure stops
                ' the loop, but rows already committed stay committed, and their column 35 flag
                ' has been cleared.
                For i As Integer = 0 To .RowCount - 1
                    승인여부 = Trim(cls공통.checknull(.Cells(i, 3).Text, "S"))
                    ' An empty date becomes 0001-01-01 so DateTime.Parse succeeds. Year 1 then
                    ' marks the row as having no date, and the test below skips it. Example: ""
                    ' parses to year 1, so the row is skipped even when column 35 is "Y".
                    If 승인여부 = "" Then
                        승인여부 = "0001-01-01"
                    End If
                    ' Non-empty text that cannot be parsed throws here, goes to Catch, and ends
                    ' the whole batch.
                    m_주문서.개통일 = DateTime.Parse(승인여부)
                    승인여부 = Trim(cls공통.checknull(.GetValue(i, 35), "S"))
                    ' Only rows selected with "Y" in column 35 and carrying a real date reach the
                    ' settlement steps.
                    If 승인여부 = "Y" And m_주문서.개통일.Year <> 1 Then '"처리" 상태인 경우
                        ' 먼저 현재행을 선택행으로 바꿔준다.
                        .ActiveRowIndex = i
                        '개별행을 클릭하는 경우
                        display주문상품목록(i)
                        승인상세여부 = True
                        ' With no product rows the detail flag stays True.
                        If spread주문상품.ActiveSheet.RowCount > 0 Then
                            '첫번째 행의 지급설정여부 판단 
                            사업장코드 = Trim(spread주문상품.ActiveSheet.Cells(0, 10).Text)
                            If 사업장코드.ToLower = "false" Then
                                승인상세여부 = False
                            End If
                        End If

                        ' 화면정보를 메모리로 옮긴다.
                        getSpreadValue(i)
                        '승인또는 취소처리여부
                        승인여부 = ""
                        'selvitia
                        '데이터베이스에서 해당 자료를 읽어들인다.
                        With h
                            ' The key fields come from m_주문서, which getSpreadValue has just filled
                            ' from row i.
                            .사업장코드 = m_주문서.사업장코드
                            .자료종류 = m_주문서.자료종류
                            .주문번호 = m_주문서.주문번호
                            bRtn = .read레코드()
                        End With

                        ' A failed read goes to PROC_EXIT with bRtn still False, and the rows after
                        ' this one are not processed.
                        If bRtn = False Then
                            ' No transaction is open yet, so the exit path only resets the cursor
                            ' and shows the partial message if earlier rows committed.
                            GoTo PROC_EXIT
                        Else
                            ' Clears the numbers in the shared m_Sale or m_Buy so values from an
                            ' earlier row cannot reach the deletion branches of "승인무효". Kinds not
                            ' listed leave both objects unchanged.
                            Select Case m_주문서.자료종류
                                Case cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.모점해지정산
                                    m_Sale.sale_no = 0
                                    m_Sale.slip_no = 0
                                Case cls허브메카주문서.cls정산자료종류.대리점정산, cls허브메카주문서.cls정산자료종류.대리점해지정산
                                    m_Buy.buy_no = 0
                                    m_Buy.slip_no = 0
                                Case cls허브메카주문서.cls정산자료종류.가입자정산
                                    m_Buy.buy_no = 0
                                    m_Buy.slip_no = 0
                                Case Else

                            End Select

                            '먼저 selvitia 자료에 승인번호가 공백이 아니라면 이미 승인처리된 자료이다.
                            If h.승인번호 <> 0 Then
                                '승인번호에 해당하는 정산자료를 읽어들인다.
                                Select Case m_주문서.자료종류
                                    Case cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.모점해지정산
                                        ' When the stored order has an approval number, the
                                        ' matching record is loaded into m_Sale by date and number
                                        ' so the void branches can delete it. A failed read stops
                                        ' the batch before any transaction opens.
                                        m_Sale.sale_date = cls공통.getStrDate2(h.승인일자, False)
                                        m_Sale.sale_no = h.승인번호
                                        bRtn = m_Sale.read레코드()
                                        If bRtn = False Then
                                            GoTo PROC_EXIT
                                        End If
                                    Case cls허브메카주문서.cls정산자료종류.대리점정산, cls허브메카주문서.cls정산자료종류.대리점해지정산
                                        ' Agency settlements keep their approval in the buy
                                        ' record, so the same lookup runs against m_Buy.
                                        m_Buy.buy_date = cls공통.getStrDate2(h.승인일자, False)
                                        m_Buy.buy_no = h.승인번호
                                        bRtn = m_Buy.read레코드()
                                        If bRtn = False Then
                                            GoTo PROC_EXIT
                                        End If
                                    Case cls허브메카주문서.cls정산자료종류.가입자정산
                                        ' Subscriber settlements also use the buy record.
                                        m_Buy.buy_date = cls공통.getStrDate2(h.승인일자, False)
                                        m_Buy.buy_no = h.승인번호
                                        bRtn = m_Buy.read레코드()
                                        If bRtn = False Then
                                            GoTo PROC_EXIT
                                        End If
                                    Case Else

                                End Select
                            ElseIf h.전표번호 <> 0 Then
                                ' With no approval number but a voucher number, only the voucher
                                ' date and slip number are copied. The "승인해지" voucher branches
                                ' later read them to find the voucher to reverse.
                                Select Case m_주문서.자료종류
                                    Case cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.모점해지정산
                                        m_Sale.finance_date = cls공통.getStrDate2(h.전표일자, False)
                                        m_Sale.slip_no = h.전표번호
                                    Case cls허브메카주문서.cls정산자료종류.대리점정산, cls허브메카주문서.cls정산자료종류.대리점해지정산
                                        m_Buy.finance_date = cls공통.getStrDate2(h.전표일자, False)
                                        m_Buy.slip_no = h.전표번호
                                    Case cls허브메카주문서.cls정산자료종류.가입자정산
                                        m_Buy.finance_date = cls공통.getStrDate2(h.전표일자, False)
                                        m_Buy.slip_no = h.전표번호
                                    Case Else

                                End Select
                            Else
                            End If
                            ' 승인처리 여부
                            If m_주문서.승인여부 = "Y" Then
                                '데이터베이스 자료 -> 승인상태가 취소라면
                                If h.승인여부 = "N" Then
                                    승인여부 = "승인"
                                End If
                            Else
                                '데이터베이스 자료 -> 승인상태가 승인 : 승인무효 신청
                                If h.승인여부 = "Y" Then
                                    승인여부 = "승인무효"
                                End If
                            End If
                            ' 취소처리 여부
                            If m_주문서.취소여부 = "Y" Then
                                '데이터베이스 자료 -> 취소상태가 없음이라면
                                If h.취소여부 = "N" Then
                                    승인여부 = "취소"
                                End If
                                ' 승인처리 자료가 존채 : 취소 전에 승인무효 처리
                                If h.승인여부 = "Y" Then
                                    승인여부 = "승인무효및취소"
                                End If
                            Else
                                '데이터베이스 자료 -> 승인상태가 취소 : 취소무효 신청
                                If h.취소여부 = "Y" Then
                                    승인여부 = "취소무효"
                                End If
                            End If
                        End If

                        ' Mapping flags are reset for each row so a mapping from the previous
                        ' order is not reused.
                        b계좌매핑 = False
                        b카드매핑 = False
                        ' The account is looked up by business code, bank name and account number.
                        ' A missing record stops the batch before the transaction begins. Only a
                        ' 매핑여부 of "Y", in any case, counts as mapped.
                        If m_주문서.결제방법 = "bank" Then
                            With m_은행계좌
                                .사업장코드 = m_주문서.사업장코드
                                .은행명 = m_주문서.은행명
                                .계좌번호 = m_주문서.계좌번호
                                bRtn = .read레코드()
                                If bRtn = False Then
                                    GoTo PROC_EXIT
                                End If
                                If .매핑여부.ToUpper = "Y" Then
                                    b계좌매핑 = True
                                End If
                            End With
                        End If
                        ' Same lookup and rule for card payments, using m_신용카드.
                        If m_주문서.결제방법 = "card" Then
                            With m_신용카드
                                .사업장코드 = m_주문서.사업장코드
                                .카드명 = m_주문서.카드명
                                .카드번호 = m_주문서.카드번호
                                bRtn = .read레코드()
                                If bRtn = False Then
                                    GoTo PROC_EXIT
                                End If
                                If .매핑여부.ToUpper = "Y" Then
                                    b카드매핑 = True
                                End If
                            End With
                        End If
                        ' The transaction opens only after every lookup has succeeded, and it
                        ' covers all writes for this row.
                        Call DatabaseManager.beginTrans()
                        trans = True
                        With m_주문서
                            '만상에 매핑된 은행계좌 또는 카드로 지정해준다.
                            If b계좌매핑 = True Then
                                ' The mapped account fields are copied onto the order. Without a
                                ' mapping, init계좌정보 is called instead.
                                .만상_은행코드 = m_은행계좌.만상_은행코드
                                .만상_개설번호 = m_은행계좌.만상_개설번호
                                .만상_계좌번호 = m_은행계좌.만상_계좌번호
                                .만상_은행명 = m_은행계좌.만상_은행명
                                .만상_계좌명 = m_은행계좌.만상_계좌명
                            Else
                                .init계좌정보()
                            End If
                            If b카드매핑 = True Then
                                ' Card fields follow the same rule, with init카드정보 as the
                                ' alternative.
                                .만상_카드구분 = m_신용카드.만상_카드구분
                                .만상_카드번호 = m_신용카드.만상_카드번호
                                .만상_카드명 = m_신용카드.만상_카드명
                            Else
                                .init카드정보()
                            End If
                            ' The approval date defaults to the payment date and the voucher date
                            ' to the approval date. Both numbers are zeroed before the chosen
                            ' branch assigns new ones.
                            .승인일자 = .결제일
                            .승인번호 = 0
                            .전표일자 = .승인일자
                            .전표번호 = 0
                            '승인또는 취소처리여부
                            Select Case 승인여부
                                ' The label was chosen from screen versus stored values. Screen
                                ' approval "Y" with stored "N" gives "승인"; screen not "Y" with
                                ' stored "Y" gives "승인무효". The cancel checks run later and
                                ' overwrite it. Example: screen approval Y and cancel Y, stored
                                ' approval Y and cancel N, gives "취소" and then "승인무효및취소". An empty
                                ' label matches no Case, so the row only commits and is
                                ' unselected.
                                Case "승인"
                                    ''승인처리할 선택자료는 일단 selvitia 주문자료를 해당 정산자료에 할당시킨다.
                                    Select Case m_주문서.자료종류
                                        ' assignToSale fills h_Sale from the order, with or
                                        ' without detail depending on 승인상세여부.
                                        Case cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.모점해지정산
                                            ''selvitia 주문자료를 정산자료에 할당시킴.
                                            ' ..... sale정보 ......
                                            .assignToSale(h_Sale, 승인상세여부)
                                        Case cls허브메카주문서.cls정산자료종류.대리점정산, cls허브메카주문서.cls정산자료종류.대리점해지정산
                                            ''selvitia 주문자료를 정산자료에 할당시킴.
                                            ' ..... Buy정보 ......
                                            .assignToBuy(h_Buy, 승인상세여부)
                                        ' Subscriber settlement is assigned to a buy header, like
                                        ' agency settlement.
                                        Case cls허브메카주문서.cls정산자료종류.가입자정산
                                            Call .assignToBuy(h_Buy, 승인상세여부)
                                        Case Else

                                    End Select
                                    '승인처리
                                    '관리번호 사용여부
                                    Select Case Common.g_작업환경.허브메카정산관리_승인처리방법
                                        ' Method 1 writes sale/buy records and their items
                                        ' directly. Any other method registers a voucher through
                                        ' do전표직접등록 instead.
                                        Case 1    'c_일자별관리번호사용
                                            Select Case m_주문서.자료종류
                                                Case cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.모점해지정산
                                                    '신규등록
                                                    bRtn = h_Sale.write레코드(ScreenId)

                                                    If bRtn = False Then
                                                        GoTo PROC_EXIT
                                                    End If
                                                    ' The new sale number becomes the order's approval
                                                    ' number, which update승인여부 saves below.
                                                    .승인번호 = h_Sale.sale_no

                                                    ' 매점상세내역 승인처리
                                                    bRtn = doWrite_sale_item(h_Sale, i_Sale)
                                                    If bRtn = False Then
                                                        GoTo PROC_EXIT
                                                    End If
                                                Case cls허브메카주문서.cls정산자료종류.대리점정산, cls허브메카주문서.cls정산자료종류.대리점해지정산
                                                    '신규등록
                                                    bRtn = h_Buy.write레코드(DatabaseManager.cls기록종류.추가)

                                                    If bRtn = False Then
                                                        GoTo PROC_EXIT
                                                    End If
                                                    ' The new buy number becomes the order's approval
                                                    ' number.
                                                    .승인번호 = h_Buy.buy_no

                                                    '모점상세내역 승인처리
                                                    bRtn = doWrite_buy_item(h_Buy, i_Buy)
                                                    If bRtn = False Then
                                                        GoTo PROC_EXIT
                                                    End If
                                                ' Under method 1 a subscriber settlement writes no
                                                ' record here. Only update승인여부 runs, with 승인번호 left
                                                ' at 0.
                                                Case cls허브메카주문서.cls정산자료종류.가입자정산

                                                Case Else

                                            End Select
                                        Case Else   '전표등록
                                            'selvitia 및 은행연동을 이용하는 자료에 대한 전표자료 직접 등록
                                            bRtn = do전표직접등록("승인", h_Sale, i_Sale, h_Buy, i_Buy)
                                            If bRtn = False Then
                                                GoTo PROC_EXIT
                                            End If
                                            ' The voucher date and number are read from m_전표 after
                                            ' the call.
                                            .전표일자 = m_전표.거래일자
                                            .전표번호 = m_전표.전표번호
                                    End Select
                                    ' Saves the approval state. The order's 승인여부 is already "Y",
                                    ' because this branch requires it.
                                    bRtn = .update승인여부()
                                    If bRtn = False Then
                                        GoTo PROC_EXIT
                                    End If
                                    정산자료종류 = m_주문서.자료종류
                                ' Deletes the record loaded from the stored approval number. When
                                ' there is none but a slip number exists, the voucher is reversed
                                ' with "승인해지" instead. When neither exists, only the order flags
                                ' are reset.
                                Case "승인무효"
                                    '승인해지는 해당 정산자료를 삭제하고 selvitia 주문자료의 승인번호를
                                    '빈문자열로 만들어준다.
                                    Select Case m_주문서.자료종류
                                        Case cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.모점해지정산
                                            ''selvitia 주문자료를 정산자료에 할당시킴.
                                            ' ..... sale정보 ......
                                            .assignToSale(h_Sale, 승인상세여부)
                                            If m_Sale.sale_no <> 0 Then
                                                bRtn = m_Sale.delete레코드(ScreenId)
                                                If bRtn = False Then
                                                    GoTo PROC_EXIT
                                                End If
                                            Else
                                                If m_Sale.slip_no <> 0 Then
                                                    h_Sale.finance_date = m_Sale.finance_date
                                                    h_Sale.slip_no = m_Sale.slip_no
                                                    ' The slip copied into h_Sale identifies the voucher
                                                    ' to reverse.
                                                    bRtn = do전표직접등록("승인해지", h_Sale, i_Sale, h_Buy, i_Buy)
                                                    If bRtn = False Then
                                                        GoTo PROC_EXIT
                                                    End If
                                                End If
                                            End If
                                        Case cls허브메카주문서.cls정산자료종류.대리점정산, cls허브메카주문서.cls정산자료종류.대리점해지정산
                                            ''selvitia 주문자료를 정산자료에 할당시킴.
                                            ' ..... Buy정보 ......
                                            .assignToBuy(h_Buy, 승인상세여부)
                                            ' Same rule for agency records, using m_Buy.
                                            If m_Buy.buy_no <> 0 Then
                                                bRtn = m_Buy.delete레코드(ScreenId)
                                                If bRtn = False Then
                                                    GoTo PROC_EXIT
                                                End If
                                            Else
                                                If m_Buy.slip_no <> 0 Then
                                                    h_Buy.finance_date = m_Buy.finance_date
                                                    h_Buy.slip_no = m_Buy.slip_no
                                                    bRtn = do전표직접등록("승인해지", h_Sale, i_Sale, h_Buy, i_Buy)
                                                    If bRtn = False Then
                                                        GoTo PROC_EXIT
                                                    End If
                                                End If
                                            End If
                                        Case cls허브메카주문서.cls정산자료종류.가입자정산
                                            'selvitia 주문자료를 정산자료에 할당시킴.
                                            ' ..... Buy정보 ......
                                            .assignToBuy(h_Buy, 승인상세여부)
                                            ' Same rule for subscriber records, using m_Buy.
                                            If m_Buy.buy_no <> 0 Then
                                                bRtn = m_Buy.delete레코드(ScreenId)
                                                If bRtn = False Then
                                                    GoTo PROC_EXIT
                                                End If
                                            Else
                                                If m_Buy.slip_no <> 0 Then
                                                    h_Buy.finance_date = m_Buy.finance_date
                                                    h_Buy.slip_no = m_Buy.slip_no
                                                    bRtn = do전표직접등록("승인해지", h_Sale, i_Sale, h_Buy, i_Buy)
                                                    If bRtn = False Then
                                                        GoTo PROC_EXIT
                                                    End If
                                                End If
                                            End If
                                        Case Else

                                    End Select
                                    ' The approval is cleared in memory, then persisted.
                                    .승인여부 = "N"
                                    .승인번호 = 0
                                    .전표번호 = 0
                                    bRtn = .update승인여부()
                                    If bRtn = False Then
                                        GoTo PROC_EXIT
                                    End If
                                ' Cancel clears the approval fields and saves through update취소여부.
                                ' 취소여부 is already "Y" from the screen, and no sale/buy record is
                                ' touched in this branch.
                                Case "취소"
                                    .승인여부 = "N"
                                    .승인번호 = 0
                                    .전표번호 = 0
                                    bRtn = .update취소여부()
                                    If bRtn = False Then
                                        GoTo PROC_EXIT
                                    End If
                                Case "취소무효" '취소무효는 취소여부만 다시 살리면 되고 승인번호 전표번호는 다시 만들어줘야 한다.
                                    ' Only the cancel flag is restored; the approval is not
                                    ' recreated here.
                                    .취소여부 = "N"
                                    bRtn = .update취소여부()
                                    If bRtn = False Then
                                        GoTo PROC_EXIT
                                    End If
                                Case "승인무효및취소"
                                    '승인해지는 해당 정산자료를 삭제하고 selvitia 주문자료의 승인번호를
                                    '빈문자열로 만들어준다.
                                    .승인여부 = "N"
                                    ' Order of steps: clear and save the approval, then remove the
                                    ' record or reverse the voucher, then set and save the cancel
                                    ' flag. All of it runs in one transaction, so a failure at any
                                    ' step undoes every step.
                                    .승인번호 = 0
                                    .전표번호 = 0
                                    bRtn = .update승인여부()
                                    If bRtn = False Then
                                        GoTo PROC_EXIT
                                    End If
                                    Select Case Common.g_작업환경.허브메카정산관리_승인처리방법
                                        Case 1
                                            Select Case m_주문서.자료종류
                                                Case cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.모점해지정산
                                                    ' ..... sale정보 ......
                                                    bRtn = m_Sale.delete레코드(ScreenId)
                                                    If bRtn = False Then
                                                        GoTo PROC_EXIT
                                                    End If
                                                Case cls허브메카주문서.cls정산자료종류.대리점정산, cls허브메카주문서.cls정산자료종류.대리점해지정산
                                                    ' ..... Buy정보 ......
                                                    bRtn = m_Buy.delete레코드(ScreenId)
                                                    If bRtn = False Then
                                                        GoTo PROC_EXIT
                                                    End If
                                                Case cls허브메카주문서.cls정산자료종류.가입자정산

                                                Case Else

                                            End Select
                                        Case Else
                                            Select Case m_주문서.자료종류
                                                Case cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.모점해지정산
                                                    ' The slip from the earlier lookup is copied into
                                                    ' the header so "승인해지" reverses that voucher.
                                                    .assignToSale(h_Sale, 승인상세여부)
                                                    h_Sale.finance_date = m_Sale.finance_date
                                                    h_Sale.slip_no = m_Sale.slip_no
                                                Case cls허브메카주문서.cls정산자료종류.대리점정산, cls허브메카주문서.cls정산자료종류.대리점해지정산, cls허브메카주문서.cls정산자료종류.가입자정산
                                                    .assignToBuy(h_Buy, 승인상세여부)
                                                    h_Buy.finance_date = m_Buy.finance_date
                                                    h_Buy.slip_no = m_Buy.slip_no
                                            End Select
                                            bRtn = do전표직접등록("승인해지", h_Sale, i_Sale, h_Buy, i_Buy)
                                            If bRtn = False Then
                                                GoTo PROC_EXIT
                                            End If
                                    End Select

                                    ' The cancel flag is set only after the approval has been
                                    ' undone.
                                    .취소여부 = "Y"
                                    bRtn = .update취소여부()
                                    If bRtn = False Then
                                        GoTo PROC_EXIT
                                    End If
                            End Select
                        End With
                        If trans = True Then
                            ' Commits only this row's writes.
                            Call DatabaseManager.commitTrans()
                        End If
                        trans = False
                        b처리여부 = True
                        ' Clearing column 35 unselects the row, so a retry after a partial failure
                        ' skips rows already committed.
                        .Cells(i, 35).Text = ""                          '선택취소
                    End If
                Next i
            End With
            ' Reached only when the loop ends without a GoTo.
            bRtn = True
        Catch ex As Exception
            ' Rolls back the open row, resets the cursor and reports the error, then falls through
            ' to PROC_EXIT with bRtn False.
            bRtn = False
            If trans = True Then
                Call DatabaseManager.rollbackTrans()
            End If
            trans = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
PROC_EXIT:
        ' A GoTo from inside the transaction leaves it open, so it is rolled back here.
        If trans = True And bRtn = False Then
            Call DatabaseManager.rollbackTrans()
        End If
        trans = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' If a row fails before any row has committed, no message appears on this path. A Catch
        ' failure has already shown its error.
        If bRtn = True Then
            MsgBox("일괄처리가 정상적으로 수행되었습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
        Else
            If b처리여부 = True Then
                MsgBox("일부자료만 처리되었습니다." & vbNewLine & "일괄처리 작업을 다시 시도하여 주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            End If
        End If
        ' 화면클리어
        If b처리여부 = True Then
            ' The grid reloads only when something committed, which also drops the cleared
            ' selections.
            Call process검색() '화면 클리어
        End If
        '내부변수
        If chk전체승인.Checked = True Then
            ' The select-all checkboxes are reset in every outcome.
            chk전체승인.Checked = False
        End If
        If chk전체취소.Checked = True Then
            chk전체취소.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Opens the import dialog preset to this form's date range. For each checked row it downloads
    ''' through importHTML and then opens ProductInfoForm in auto-register mode. The search reloads
    ''' only when the loop finishes.
    ''' </summary>
    Private Sub process정산자료가져오기()
        Dim strID As String
        Dim pass As String
        Dim fromDate As String
        Dim toDate As String
        Dim conID As String
        Dim bRtn As Boolean = False
        Dim i As Integer
        Dim frm As New SettlementImportForm
        Dim fr As ProductInfoForm
        Dim str_전화번호 As String
        Dim str_회원아이디 As String

        bRtn = False

        Try
            frm.dt시작일자.Value = dt시작일자.Value
            frm.dt종료일자.Value = dt종료일자.Value
            ' Centers the dialog over this form. Example: Width 800 and dialog width 400 give Left
            ' + 200.
            frm.Left = Me.Left + ((Me.Width - frm.Width) / 2)
            frm.Top = Me.Top + ((Me.Height - frm.Height) / 2)
            frm.ShowDialog()
            ' If the dialog was not confirmed, bRtn stays False and no search runs.
            If frm.m_bSelected = True Then
                m_b기존자료갱신 = frm.m_b기존자료갱신
                ' 메인폼 정보
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                With frm.spread아이디.ActiveSheet
                    For i = 0 To .RowCount - 1

                        ' Column 0 holds the row's check state as the text "true".
                        If Trim(.Cells(i, 0).Text).ToLower = "true" Then

                            ''여기에서 스프레드 시트의 정보를 읽어서
                            ''selvitia 웹에 접속해서 다운로드를 받는다.
                            conID = cls공통.getSplitValue(.Cells(i, 1).Text, 1)

                            ' ID를 전화번호와 회원아이디로 분리하기
                            str_회원아이디 = Trim(.GetValue(i, 2))
                            If str_회원아이디 = "" Then
                                ' An empty member ID ends the loop. Later rows are skipped, yet
                                ' bRtn is still set True and the search reloads.
                                Exit For
                            Else
                                str_전화번호 = Trim(.Cells(i, 3).Text)
                                ' Joins the member ID and phone with a comma. Example: "abc" and
                                ' "0101234" give "abc,0101234".
                                strID = str_회원아이디 & "," & str_전화번호
                            End If

                            pass = Trim(.Cells(i, 4).Text)

                            ' The dates come from the dialog's pickers, which the user may have
                            ' changed, formatted with ToShortDateString under the current culture.
                            fromDate = frm.dt시작일자.Value.ToShortDateString
                            toDate = frm.dt종료일자.Value.ToShortDateString

                            ' frmParent is set before each import.
                            m_주문서.frmParent = Me

                            '실제 다운로드 구간. 다운로드 후 Load 합니다..
                            bRtn = m_주문서.importHTML(Me.spreadPreload, Common.g_작업환경.사업장코드, conID, strID, pass,
                                                       fromDate, toDate, m_b기존자료갱신)

                            If bRtn = False Then
                                ' A failed import stops the remaining rows and skips the reload.
                                ' Rows already imported are not undone.
                                GoTo PROC_EXIT
                            End If
                            ' A new ProductInfoForm opens after each imported row.
                            fr = New ProductInfoForm

                            fr.m_b자동등록 = True
                            fr.ShowDialog()

                        End If

                    Next

                    bRtn = True

                End With

            End If

        Catch ex As Exception
            ' 에러에 대한 처리
            bRtn = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

PROC_EXIT:
        Me.Cursor = System.Windows.Forms.Cursors.Default
        If bRtn = True Then
            process검색()
        End If
    End Sub
    Private Sub process엑셀파일로저장()
    End Sub
    Private Sub process미리보기()
    End Sub
    Private Sub process인쇄()
    End Sub
    Private Sub process닫기()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Opens the product info form modally, with the caller ID taken from ScreenId. Errors are
    ''' shown through disErrMsg.
    ''' </summary>
    Private Sub process허브메카상품정보()
        Try
            Dim frm As New ProductInfoForm
            '콜러ID
            frm.m_strCallerID = cls공통.getScrId(ScreenId)
            frm.ShowDialog()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process허브메카계좌정보()
        Try
            ' Same pattern for the account info form.
            Dim frm As New AccountInfoForm
            '콜러ID
            frm.m_strCallerID = cls공통.getScrId(ScreenId)
            frm.ShowDialog()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process허브메카카드정보()
        Try
            ' Same pattern for the card info form.
            Dim frm As New CardInfoForm
            '콜러ID
            frm.m_strCallerID = cls공통.getScrId(ScreenId)
            frm.ShowDialog()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Scans the product grid's column 0 for the first "false". If one is found, it sets the order
    ''' grid cell (row, col) to False, highlights that product row pink, shows a message and returns
    ''' False. Otherwise it returns True.
    ''' </summary>
    Private Function check상품매핑(ByVal row As Integer, ByVal col As Integer) As Boolean
        check상품매핑 = True
        Dim i As Integer
        Dim check As String
        With spread주문상품.ActiveSheet
            For i = 0 To .RowCount - 1
                check = Trim(cls공통.checknull(.GetValue(i, 0), "S")).ToLower
                If check = "false" Then
                    ' Exit For keeps i on the failing row, which the highlight below uses.
                    Exit For
                End If
            Next
        End With
        If check = "false" Then
            check상품매핑 = False
            spread주문서.ActiveSheet.Cells(row, col).Formula = "False"
            Call spread주문서.Refresh()
            spread주문상품.ActiveSheet.Rows(i).BackColor = System.Drawing.Color.LightPink

            MsgBox("승인하기 전에 먼저 <허브메카상품정보> 버튼을 클릭하여 만상상품을 찾아 연결(매핑) 하십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)

        End If
    End Function
    ''' <summary>
    ''' Compares the sum of product column 9 with the order total in column 11, or column 12 when
    ''' the invoice status is 발행. On a mismatch it writes "false" into the order cell (row, col).
    ''' </summary>
    Private Function check상품합계(ByVal row As Integer, ByVal col As Integer) As Boolean
        Dim d_상속금액 As Double = 0
        Dim d_합계 As Double = 0
        check상품합계 = True
        With spread주문서.ActiveSheet
            d_합계 = cls공통.checknull(.GetValue(row, 11), "D")
            If m_주문서.계산서상태코드 = cls허브메카주문서.cls계산서상태.발행 Then
                d_합계 = cls공통.checknull(.GetValue(row, 12), "D")
            End If
        End With
        With spread주문상품.ActiveSheet
            For i As Integer = 0 To .RowCount - 1
                d_상속금액 += cls공통.checknull(.Cells(i, 9).Text, "D")
            Next
        End With
        ' The Doubles are compared exactly. Example: products 10000 + 5000 = 15000 against a total
        ' of 16000 set the cell to "false".
        If d_상속금액 <> d_합계 Then
            spread주문서.ActiveSheet.Cells(row, col).Formula = "false"
            spread주문서.Refresh()
        End If
    End Function
    ''' <summary>
    ''' Looks up the account built from the fixed bank string for the current business code. If its
    ''' mapped codes are empty, it tries the card lookup. If that is also unmapped, it marks the
    ''' cell False and warns. A failed read returns False with no message.
    ''' </summary>
    Private Function check은행및카드매핑(ByVal row As Integer, ByVal col As Integer) As Boolean
        check은행및카드매핑 = True
        Dim rtn_bank As String
        Dim gubun As String
        Dim bank As String
        Dim card As String
        With spread주문서.ActiveSheet
            gubun = cls공통.getSplitValue(Trim(cb정산자료종류.Text), 1)
            bank = "은행명=BK01"
            card = ""
            rtn_bank = ""
            ' ==> 은행계좌 매핑

            With m_은행계좌
                .사업장코드 = Common.g_작업환경.사업장코드

                ' Items 0 and 1 of getSplitValue become the bank name and account number.
                .은행명 = cls공통.getSplitValue(bank, 0)
                .계좌번호 = cls공통.getSplitValue(bank, 1)

                check은행및카드매핑 = .read레코드()
                If check은행및카드매핑 = False Then
                    Exit Function
                End If

                ' 데이터에서 지정된 허브메카의 계좌가 아님.
                If .만상_은행코드 = "" Or .만상_개설번호 = "" Then
                    rtn_bank = "false"
                End If
            End With
            ' ==> 신용카드 매핑

            With m_신용카드
                ' The card is consulted only when the bank is unmapped. rtn_bank is cleared and
                ' set again only if the card is unmapped too. Example: bank codes empty and card
                ' codes filled end with rtn_bank "" and a True result.
                If rtn_bank = "false" Then
                    rtn_bank = ""
                    .사업장코드 = Common.g_작업환경.사업장코드
                    .카드명 = cls공통.getSplitValue(card, 0)
                    .카드번호 = cls공통.getSplitValue(card, 1)
                    check은행및카드매핑 = .read레코드()
                    If check은행및카드매핑 = False Then
                        Exit Function
                    End If
                    If .만상_카드구분 = "" Or .만상_카드번호 = "" Then
                        rtn_bank = "false"
                    End If
                End If
            End With

            ' ==> 화면승인처리
            If rtn_bank = "false" Then
                ' Both mappings missing: the cell is set to False and the user is told to map an
                ' account or card first.
                check은행및카드매핑 = False
                .Cells(row, col).Formula = "False"

                spread주문서.Refresh()

                MsgBox("승인하기 전에 먼저 <허브메카은행계좌> 또는 <허브메카신용카드> 버튼을 클릭하여" & vbNewLine & _
                       cls작업환경.프로그램명 & "의 은행계좌 또는 신용카드와 연결(매핑) 하십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)

            End If

        End With

    End Function

End Class
