' Part of a voucher entry form for purchases, sales, stock movements and A/S handling. It sets up
' tooltips, the window caption, permission-based button states and toolbar states. It also pushes
' the finished voucher back into the voucher list grid of Dialog2100 when that screen opened the
' form. Everything works off shared form state: the voucher m_전표, the work type m_str작업종류 (add,
' modify or view), the voucher kinds m_str전표종류 and m_str전표종류2, and the caller id m_strCallerID.
' initForms sets the call order: initFirst, then initDialogItems, then setToolStatus, then setup
' for the chosen work type; any False result stops initialization at once.
Partial Public Class PurchaseSalesVoucherForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every hint on the form and toolbar follows chk툴팁표시, so clearing that box hides all of them.
    ''' setAuthority calls this each time it runs.
    ''' </summary>
    Private Sub setToolTips()
        ToolTip1.Active = chk툴팁표시.Checked
        MainToolbarsManager.ShowToolTips = chk툴팁표시.Checked
        ' Each key must match a tool defined in MainToolbarsManager; the same keys are used again
        ' in setToolStatus.
        MainToolbarsManager.Tools("수정전전표").SharedProps.ToolTipText = "수정되기 이전의 전표를 조회합니다."
        MainToolbarsManager.Tools("명세서").SharedProps.ToolTipText = "거래명세서를 인쇄합니다."
        MainToolbarsManager.Tools("계산서").SharedProps.ToolTipText = "세금계산서를 발행합니다."
        MainToolbarsManager.Tools("저장후명세서출력").SharedProps.ToolTipText = "전표를 저장한 후 거래명세서를 인쇄합니다."
        MainToolbarsManager.Tools("저장후닫기").SharedProps.ToolTipText = "전표를 저장한 후 이 화면을 닫습니다."
        MainToolbarsManager.Tools("닫기").SharedProps.ToolTipText = "현재작업을 취소하고 이 화면을 종료합니다."
        ToolTip1.SetToolTip(Me.cb거래처코드, "거래처를 선택하십시오." & vbCrLf & _
                                        "거래처명을 입력하고 엔터키를 누르면 검색된 거래처가 표시됩니다." & vbCrLf & _
                                        "검색된 거래처가 1개이면 자동선택됩니다.")
        ' The text lists every voucher kind offered by ucb전표종류, with its inventory meaning. For
        ' 재고조정, a positive quantity adds to stock and a negative quantity subtracts.
        ToolTip1.SetToolTip(Me.ucb전표종류, "전표종류를 선택하십시오." & vbCrLf & _
                                        vbCrLf & _
                                        "매입=매입자료를 입력합니다." & vbCrLf & _
                                        "매출=매출자료를 입력합니다." & vbCrLf & _
                                        "자체소모=매입품목을 비품/소모품 등으로 사용한 내역을 입력합니다." & vbCrLf & _
                                        "재고이동=창고간 물품 이동 내역을 입력합니다." & vbCrLf & _
                                        "재고조정=품목의 재고수량을 조정하기 위해 사용됩니다." & vbCrLf & _
                                        "  재고조정은 입고 기준이며 재고수량에 더하려면 +수량 빼려면 -수량을 입력합니다." & vbCrLf & _
                                        "AS입고=입고된 A/S품목을 입력합니다." & vbCrLf & _
                                        "AS출고=입고된 A/S품목을 수리한 후 출고한 내용을 입력합니다." & vbCrLf & _
                                        "AS교체=입고된 A/S품목을 정상품으로 교환하여 출고한 내용을 입력합니다." & vbCrLf & _
                                        "AS선출고=A/S상품이 입고되기 전에 고객에게 상품을 출고하는 경우에 사용합니다." & vbCrLf & _
                                        "  A/S상품이 입고되어 수리 후 출고된 경우 AS선출고된 상품을 -수량으로 반입합니다." & vbCrLf & _
                                        "정상품전환=입고된 A/S품목의 재고 중에서 정상품으로 전환한 내용을 입력합니다." & vbCrLf & _
                                        "데모수탁=데모용으로 전시할 상품이 입고된 경우에 사용합니다." & vbCrLf & _
                                        "판매수탁=판매 목적으로 상품을 수탁받은 경우에 사용합니다." & vbCrLf & _
                                        "데모위탁=데모용 상품을 거래처에 위탁할 경우에 사용합니다." & vbCrLf & _
                                        "판매위탁=판매 목적으로 상품을 거래처에 위탁할 경우에 사용합니다.")
        ToolTip1.SetToolTip(Me.ed운반비, "운반비를 별도의 계정과목으로 처리할 때 사용합니다." & vbCrLf & _
                                        "고객부담(선불)으로 운반비를 처리하면 운반비 예수금으로 잡히며," & vbCrLf & _
                                        "월말에 운반비 결제 시 상계처리됩니다." & vbCrLf & _
                                        "자사부담(선불)로 처리하면 운반비는 운반비로 처리되며." & vbCrLf & _
                                        "자사부담(후불)로 처리하면 운반비는 미지급금으로 처리되며," & vbCrLf & _
                                        "월말에 미지급금 결제 시 상계처리됩니다.")
        ToolTip1.SetToolTip(Me.ed외상금액, "외상금액을 입력합니다.")
        ToolTip1.SetToolTip(Me.ed현금금액, "현금으로 결제된(한) 금액을 입력합니다.")
        ToolTip1.SetToolTip(Me.ed은행금액, "은행계좌로 결제된(한) 금액을 입력합니다.")
        ToolTip1.SetToolTip(Me.ed카드금액, "신용카드로 결제된(한) 금액을 입력합니다.")
        ToolTip1.SetToolTip(Me.ed어음금액, "어음으로 결제된(한) 금액을 입력합니다.")
        ToolTip1.SetToolTip(Me.cb계좌번호, "결제된(한) 은행계좌를 선택합니다.")
        ToolTip1.SetToolTip(Me.cb카드번호, "결제된(한) 신용카드를 선택합니다.")
        ToolTip1.SetToolTip(Me.ed외상잔액, "선택한 거래처의 외상잔액입니다." & vbCrLf & _
                                        "+ 잔액이면 받을 금액이고 - 잔액이면 갚아야 할 금액입니다.")
        ToolTip1.SetToolTip(Me.chk상계후잔액, "외상잔액의 표시방법 입니다." & vbCrLf & _
                                        "이것을 체크하면 [외상잔액 = 외상매출금잔액 - 외상매입금잔액]이 표시됩니다.")
        ToolTip1.SetToolTip(Me.chk부가세계산, "부가세포함 여부입니다." & vbCrLf & _
                                        "부가세포함 하여 계산하려면 체크하십시오.")
        ToolTip1.SetToolTip(Me.chk거래처최근단가사용, "단가에 거래처의 최근거래 단가를 사용합니다." & vbCrLf & _
                                        "체크하지 않으면 상품정보에 등록된 단가를 사용합니다.")
        ToolTip1.SetToolTip(Me.chk손익금액, "품목별로 매출손익을 표시합니다.")
        ToolTip1.SetToolTip(Me.llb거래처, "거래처의 최근 거래내역을 조회합니다.")
        ToolTip1.SetToolTip(Me.llb외상잔액, "거래처 원장을 조회합니다.")
        ToolTip1.SetToolTip(Me.btn저장후계속, "전표를 저장한 후 전표입력 작업을 계속합니다.")
        ToolTip1.SetToolTip(Me.btn저장후닫기, "전표를 저장한 후 이 화면을 닫습니다.")
        ToolTip1.SetToolTip(Me.btn취소, "현재작업을 취소하고 이 화면을 닫습니다.")
        ToolTip1.SetToolTip(Me.spread매입매출장, "입력모드 전환: 문자를 직접입력하거나 <F2>키를 누르면 입력모드로 전환됩니다.")
        ' Tells users to type '\n' for a line break, because this field is a single text box.
        ToolTip1.SetToolTip(Me.ed내부전달사항, "사내용 전달사항을 입력합니다." & vbCrLf & _
                                        "줄바꿈은 '\n'를 사용합니다.")
        ToolTip1.SetToolTip(Me.chk매입세금계산서수령여부, "매입처로 부터 매입 세금계산서를 수령한 경우 체크합니다." & vbCrLf & _
                                        "이것을 체크하면 매입 세금계산서가 자동 등록됩니다." & vbCrLf & _
                                        "등록된 매입 세금계산서는 [5210-세금계산서 발행내역]에서 조회할 수 있습니다.")
        ToolTip1.SetToolTip(Me.chk고급, "추가 기능을 사용할 수 있습니다.")
        ToolTip1.SetToolTip(Me.chk바코드사용, "상품별로 바코드를 미리 등록해 놓은 경우 품명을 검색하는 대신 바코드 스캐너로 스캔하여" & vbCrLf & _
                                        "상품을 찾을 수 있습니다.")
        ToolTip1.SetToolTip(Me.chk단가열에서다음행으로이동, "품명 열에서 바코드를 스캔하여 물품을 선택할 경우 수량 및 단가열 이후에 커서가" & vbCrLf & _
                            "다음행으로 이동되도록 합니다." & vbCrLf & _
                            "다음 물품의 바코드 스캔을 신속하게 하기 위함입니다.")
    End Sub

    ''' <summary>
    ''' Builds the caption in the form "screen id-kind name[ 거래][(A/S교체용)] [work type] (client
    ''' info)". For example, 거래처명 "A", 긴급전화 empty and 전화 "02-1" give " (A, 02-1)". If all three are
    ''' blank, no parentheses are added.
    ''' </summary>
    Private Sub set제목()
        Dim str제목 As String
        Dim str클라이언트 As String = ""

        str클라이언트 = Trim(m_전표.거래처명)
        If (Trim(m_전표.긴급전화) <> "") Then
            ' A ", " separator is added only when something is already present, so the text never
            ' starts with a comma.
            If (str클라이언트 <> "") Then
                str클라이언트 = str클라이언트 & ", "
            End If
            str클라이언트 = str클라이언트 & m_전표.긴급전화
        End If
        If (Trim(m_전표.전화) <> "") Then
            If (str클라이언트 <> "") Then
                str클라이언트 = str클라이언트 & ", "
            End If
            str클라이언트 = str클라이언트 & m_전표.전화
        End If
        If (Trim(str클라이언트) <> "") Then
            str클라이언트 = " (" & str클라이언트 & ")"
        End If

        str제목 = cls공통.getScrId(ScreenId) & "-" & cls전표.get전표종류명(m_str전표종류)
        ' Inventory-only kinds (재고조정, 재고이동, 자체소모, 정상품전환) get no " 거래" suffix; every other kind
        ' does.
        Select Case m_전표.전표종류
            Case cls전표종류.재고조정, cls전표종류.재고이동, cls전표종류.자체소모, cls전표종류.정상품전환
            Case Else
                str제목 = str제목 & " 거래"
        End Select
        ' This test uses the secondary kind m_str전표종류2, not m_전표.전표종류, so an A/S replacement
        ' voucher can be marked even when its main kind is something else.
        Select Case m_str전표종류2
            Case cls전표종류.AS교체
                str제목 = str제목 & "(A/S교체용)"
        End Select
        str제목 = str제목 & " [" & m_str작업종류 & "]"
        Me.Text = str제목 & str클라이언트
        ' The finished caption is also passed to cls공통.set윈도우제목, so the same title is registered
        ' there.
        cls공통.set윈도우제목(Me, Me.Text)
    End Sub

    ''' <summary>
    ''' Saves the current Enabled state of the two save buttons, disables both, and then restores
    ''' only those the user's permissions allow. A permission can therefore keep a button off but
    ''' can never turn on a button that was off before. If no permission record is read, both stay
    ''' disabled.
    ''' </summary>
    Private Sub setAuthority()
        Dim b추가 As Boolean, b수정 As Boolean

        b추가 = btn저장후계속.Enabled
        b수정 = btn저장후닫기.Enabled

        setToolTips()
        btn저장후계속.Enabled = False
        btn저장후닫기.Enabled = False

        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = Common.g_작업환경.작업자아이디
            If (.read사용권한레코드() = True) Then
                If (.have거부권한() = True) Then
                    ' The exception is not caught here, so the caller must handle it to stop the
                    ' form from being used.
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If
                If (.have추가권한() = True) Then
                    btn저장후계속.Enabled = b추가
                End If
                If (.have수정권한() = True) Then
                    btn저장후닫기.Enabled = b수정
                End If
                ' View permission alone changes no button state.
                If (.have조회권한() = True) Then
                End If
                ' Full permission restores both saved states, whatever the individual add and
                ' modify flags say.
                If (.have모든권한() = True) Then
                    btn저장후계속.Enabled = b추가
                    btn저장후닫기.Enabled = b수정
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Works out the toolbar states from the work type and the voucher kind. For example, adding a
    ''' 매출 voucher gives 명세서 off, 계산서 off, 저장후명세서출력 on and 저장후닫기 on. Viewing a 매출 voucher that has a
    ''' previous number gives 수정전전표, 명세서 and 계산서 on, but both save tools off.
    ''' </summary>
    Private Sub setToolStatus()
        Dim b수정전전표 As Boolean = False
        Dim b명세서 As Boolean = False
        Dim b세금계산서 As Boolean = False
        Dim b저장후출력 As Boolean = False
        Dim b저장후열기 As Boolean = True

        Select Case m_str작업종류
            Case DatabaseManager.cls작업종류.수정, DatabaseManager.cls작업종류.조회
                ' A nonzero 이전전표번호 means this voucher replaced an earlier one, so the earlier one
                ' can be shown.
                If (m_전표.이전전표번호 <> 0) Then
                    b수정전전표 = True
                End If
                Select Case m_전표.전표종류
                    Case cls전표종류.매출, cls전표종류.AS선출고
                        b명세서 = True
                        b세금계산서 = True
                End Select
        End Select
        Select Case m_전표.전표종류
            Case cls전표종류.매출, cls전표종류.AS선출고
                b저장후출력 = True
        End Select

        ' View mode overrides the kind-based flags, so nothing can be saved from this screen.
        If (m_str작업종류 = DatabaseManager.cls작업종류.조회) Then
            b저장후출력 = False
            b저장후열기 = False
        End If

        MainToolbarsManager.Tools("수정전전표").SharedProps.Enabled = b수정전전표
        MainToolbarsManager.Tools("명세서").SharedProps.Enabled = b명세서
        ' Each "2" variant tool shares the flag of its base tool.
        MainToolbarsManager.Tools("명세서2").SharedProps.Enabled = b명세서
        MainToolbarsManager.Tools("계산서").SharedProps.Enabled = b세금계산서
        MainToolbarsManager.Tools("저장후명세서출력").SharedProps.Enabled = b저장후출력
        MainToolbarsManager.Tools("저장후명세서출력2").SharedProps.Enabled = b저장후출력
        MainToolbarsManager.Tools("저장후닫기").SharedProps.Enabled = b저장후열기
    End Sub

    ''' <summary>
    ''' An empty code clears both the stored manager and the combo. If the master record cannot be
    ''' read, the previous values are left as they were.
    ''' </summary>
    Private Sub set고객담당자(ByVal str거래처코드 As String)
        If (str거래처코드 = "") Then
            m_str고객담당자 = ""
            cb영업담당자.Text = ""
            Exit Sub
        End If
        Dim cls As New cls거래처마스터(ScreenId)

        With cls
            .거래처코드 = str거래처코드
            If (.read레코드) = True Then
                m_str고객담당자 = .고객담당자
                cb영업담당자.Text = .고객담당자
            End If
        End With

    End Sub

    ''' <summary>
    ''' Returns True only when every step succeeds. Any exception is caught, reported through
    ''' Common.disErrMsg, and turned into False, so callers only need to check the result.
    ''' </summary>
    Public Function initForms() As Boolean
        Dim dbl이전재고수량 As Double = 0

        Try
            If (initFirst() = False) Then
                Return False
            End If
            If (initDialogItems() = False) Then
                Return False
            End If
            Call setToolStatus()

            ' Both save buttons start disabled; each work type then enables what it allows. Add
            ' mode enables both, modify mode enables only save-and-close, and view mode enables
            ' neither.
            btn저장후계속.Enabled = False
            btn저장후닫기.Enabled = False

            m_전표.전표종류 = m_str전표종류
            Call 전표종류별_환경설정(False)

            Select Case m_str작업종류
                Case DatabaseManager.cls작업종류.추가
                    ' With m_b기설정금액사용 set, the date and amounts come from values placed in m_거래일자
                    ' and m_전표 before this call, instead of the working date.
                    If (m_b기설정금액사용 = True) Then
                        m_전표.거래일자 = m_거래일자
                    Else
                        m_전표.거래일자 = Common.g_작업환경.작업일자
                    End If
                    Call assign신규전표번호()
                    If (m_b기설정금액사용 = True) Then
                        ed공급가액.Text = cls작업환경.format_internal(m_전표.공급가액)
                        ed부가세.Text = cls작업환경.format_internal(m_전표.부가세)
                        ed합계금액.Text = cls작업환경.format_internal(m_전표.합계금액)
                        ed외상금액.Text = cls작업환경.format_internal(m_전표.외상금액)
                        ed비고.Text = m_전표.비고
                        ' The combo text uses the "name=code" format, the same format the list
                        ' grid uses.
                        cb운반비부담.Text = cls운반비부담.get명칭(m_전표.운반비부담) & "=" & m_전표.운반비부담
                        ed운반비.Text = cls작업환경.format_internal(m_전표.운반비)
                        cb영업담당자.Text = m_전표.고객담당자
                    End If

                    btn저장후계속.Enabled = True
                    btn저장후닫기.Enabled = True
                    MainToolbarsManager.Tools("수정전전표").SharedProps.Enabled = False

                    ' Rows already in the grid mean the voucher was prefilled. Totals and the
                    ' customer manager are then filled in, and save-and-continue is disabled, so
                    ' only save-and-close remains.
                    If (spread매입매출장.ActiveSheet.RowCount > 0) Then
                        Call calcSpread()
                        Call set고객담당자(m_str거래처코드)
                        btn저장후계속.Enabled = False

                        '매개변수로 부터 전표 생성시 비고 자동 설정
                        If (m_str전표종류2 = cls전표종류.AS교체) Then
                            ed비고.Text = "A/S교체"
                        End If
                        autoMake적요(True)
                    End If

                ' Loads the existing voucher, keeps a copy in m_이전전표, and then gives the edit a
                ' new voucher number.
                Case DatabaseManager.cls작업종류.수정
                    m_전표.거래일자 = m_거래일자
                    m_전표.전표번호 = m_전표번호

                    If (setDialogItems() = False) Then
                        Return False
                    End If
                    If (cls매입매출장.loadSpread매입매출장2120(Me.spread매입매출장, strFieldArray, 22, m_전표.거래일자, m_전표.전표번호, _
                            m_전표.전표종류, m_전표.창고번호, dbl이전재고수량, m_전표.부가세율) = False) Then
                        Return False
                    End If

                    ' The snapshot must be taken before assign신규전표번호 replaces 전표번호, because the
                    ' copies below use m_이전전표.전표번호 as their source.
                    m_전표.copyTo(m_이전전표)
                    m_전표.assign이전거래일자(m_이전전표)


                    Call assign신규전표번호()

                    ' Bank detail rows are copied only when multiple accounts are in use; card
                    ' detail rows follow the same rule. Either copy failing aborts initialization.
                    If (Common.g_작업환경.b단일계좌사용 = False) Then
                        If (cls은행계좌내역.copy계좌내역레코드(m_전표.거래일자, _
                                m_이전전표.전표번호, m_전표.전표번호) = False) Then
                            Return False
                        End If
                    End If
                    If (Common.g_작업환경.b단일카드사용 = False) Then
                        If (cls카드내역.copy카드내역레코드(m_전표.거래일자, _
                                m_이전전표.전표번호, m_전표.전표번호) = False) Then
                            Return False
                        End If
                    End If
                    btn저장후닫기.Enabled = True
                    ' Loads grid row 0 into the row-editing state, so the item name display
                    ' matches the first line.
                    getValueRowSpread매입매출장(0)
                    Call display품명()

                ' Loads the voucher the same way as modify mode, but keeps its number and locks
                ' the header fields. The save buttons stay disabled from the earlier step.
                Case DatabaseManager.cls작업종류.조회
                    m_전표.거래일자 = m_거래일자
                    m_전표.전표번호 = m_전표번호

                    If (setDialogItems() = False) Then
                        Return False
                    End If
                    If (cls매입매출장.loadSpread매입매출장2120(Me.spread매입매출장, strFieldArray, 22, m_전표.거래일자, m_전표.전표번호, _
                            m_전표.전표종류, m_전표.창고번호, dbl이전재고수량, m_전표.부가세율) = False) Then
                        Return False
                    End If

                    ucb전표종류.Enabled = False
                    dt거래일자.Enabled = False
                    cb거래처코드.Enabled = False
                    ed비고.ReadOnly = True
                    ed내부전달사항.ReadOnly = True

                    getValueRowSpread매입매출장(0)
                    Call display품명()

                ' Any work type not handled above shows a message and fails initialization.
                Case Else
                    MsgBox("작업종류가 지정되지 않았습니다.", MsgBoxStyle.Information)
                    Return False
            End Select

            Return True
        Catch ex As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes a voucher's fields into one row of Dialog2100's voucher list, but only when that
    ''' screen opened this form. Columns not handled below are left untouched. Boolean columns (0
    ''' and 1) are written through Formula as "True" or "False"; all others are written as text.
    ''' </summary>
    Private Sub updateRowSpread전표리스트( _
            ByVal row As Integer, _
            ByVal 전표 As cls전표)
        Dim b출력 As Boolean
        Dim col As Integer
        Dim str형식 As String = ""
        Dim str출력 As String
        Dim str값 As String

        If (m_strCallerID <> "2100") Then
            Exit Sub
        End If

        ' Rejects rows past the end of the grid. For example, with RowCount 5, row 5 fails because
        ' 5 < 6.
        If (Dialog.Dialog2100.spread전표리스트.ActiveSheet.RowCount < (row + 1)) Then
            MsgBox("updateRowSpread전표리스트: 잘못된 행 번호입니다", MsgBoxStyle.Information)
            Exit Sub
        End If

        str출력 = 전표.get출력여부()
        col = 0

        ' Visits columns 0 to 32 inclusive, 33 passes in all. Each pass starts as a text column
        ' that will be written.
        Do
            b출력 = True
            str형식 = "T"
            str값 = ""

            Select Case col
                Case 0
                    str형식 = "B"
                    str값 = "False"
                    If (전표.명세서출력여부 = "Y") Then
                        str값 = "True"
                    End If
                Case 1
                    str형식 = "B"
                    str값 = "False"
                    If (전표.계산서출력여부 = "Y") Then
                        str값 = "True"
                    End If
                Case 9
                    str값 = 전표.거래일자.ToShortDateString()
                Case 10
                    str값 = 전표.거래처명 + "=" + 전표.거래처코드
                Case 11
                    str값 = CStr(전표.전표번호)
                    ' A replaced voucher is flagged by colouring its number cell with the
                    ' consignment background colour.
                    If (전표.이전전표번호 <> 0) Then
                        Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).BackColor = cls전표.색상_수탁전표_배경
                    End If
                Case 13
                    str값 = 전표.전표종류명 + "=" + 전표.전표종류
                    ' Purchase, sales, self-consumption and consignment kinds colour the whole
                    ' row. Adjustment, move, A/S and conversion kinds colour only this cell.
                    Select Case 전표.전표종류
                        Case cls전표종류.매입
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Rows(row).BackColor = _
                                        cls전표.색상_매입전표_배경
                        Case cls전표종류.재고조정
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).BackColor = _
                                        cls전표.색상_재고조정_배경
                        Case cls전표종류.매출, cls전표종류.AS선출고
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Rows(row).BackColor = _
                                        cls전표.색상_매출전표_배경
                        Case cls전표종류.자체소모
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Rows(row).BackColor = _
                                        cls전표.색상_자체소모_배경
                        Case cls전표종류.재고이동
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).BackColor = _
                                        cls전표.색상_재고이동_배경
                        Case cls전표종류.판매수탁, cls전표종류.데모수탁
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Rows(row).BackColor = _
                                        cls전표.색상_수탁전표_배경
                        Case cls전표종류.판매위탁, cls전표종류.데모위탁
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Rows(row).BackColor = _
                                        cls전표.색상_위탁전표_배경
                        Case cls전표종류.AS입고
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).ForeColor = _
                                        cls전표.색상_AS입고_전경
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).BackColor = _
                                         cls전표.색상_AS입고_배경
                        Case cls전표종류.AS출고
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).ForeColor = _
                                        cls전표.색상_AS출고_전경
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).BackColor = _
                                        cls전표.색상_AS출고_배경
                        Case cls전표종류.AS교체
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).ForeColor = _
                                        cls전표.색상_AS교체_전경
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).BackColor = _
                                        cls전표.색상_AS교체_배경
                        Case cls전표종류.정상품전환
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).ForeColor = _
                                        cls전표.색상_정상품전환_전경
                            Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).BackColor = _
                                        cls전표.색상_정상품전환_배경
                        Case Else
                    End Select
                Case 14
                    str값 = 전표.계정명 + "=" + 전표.계정코드
                Case 15
                    str값 = 전표.적요
                Case 17
                    str값 = cls작업환경.format_internal(전표.공급가액)
                Case 18
                    str값 = cls작업환경.format_internal(전표.부가세)
                Case 19
                    str값 = cls작업환경.format_internal(전표.합계금액)
                Case 20
                    str값 = cls작업환경.format_internal(전표.운반비)
                Case 21
                    ' Profit is shown only for sales-like kinds. For other kinds str값 stays ""
                    ' while b출력 stays True, so the cell is cleared. The text shows 매출이익2, but the
                    ' colour is chosen from 매출이익: red when positive, blue when negative, black
                    ' when zero.
                    Select Case 전표.전표종류
                        Case cls전표종류.매출, cls전표종류.AS선출고, _
                                cls전표종류.사업장출고, cls전표종류.견적서
                            str값 = cls작업환경.format_internal(전표.매출이익2)
                            If (전표.매출이익 > 0) Then
                                Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).ForeColor = Color.Red
                            ElseIf (전표.매출이익 < 0) Then
                                Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).ForeColor = Color.Blue
                            Else
                                Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).ForeColor = Color.Black
                            End If
                    End Select
                Case 23
                    str값 = cls작업환경.format_internal(전표.외상금액)
                Case 24
                    str값 = cls작업환경.format_internal(전표.현금금액)
                Case 25
                    str값 = cls작업환경.format_internal(전표.은행금액)
                Case 26
                    str값 = cls작업환경.format_internal(전표.카드금액)
                Case 27
                    str값 = cls작업환경.format_internal(전표.어음금액)
                Case 28
                    str값 = 전표.비고
                Case 31
                    str값 = 전표.폐기여부
                Case 32
                    str값 = CStr(전표.ID)
                ' Columns such as 2 to 8, 12, 16, 22, 29 and 30 fall here and are not written.
                Case Else
                    b출력 = False
                    str값 = ""
            End Select

            If (b출력 = True) Then
                If (str형식 = "B") Then
                    Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).Formula = str값
                Else
                    Dialog.Dialog2100.spread전표리스트.ActiveSheet.Cells(row, col).Text = str값
                End If
            End If
            col = col + 1
        Loop While (col <= 32)
    End Sub

    ''' <summary>
    ''' Refreshes the caller's active row and then has Dialog2100 reload its detail view from that
    ''' row. The row must be written first, because getValuespread전표리스트 reads it back.
    ''' </summary>
    Private Sub updateCurrentRowSpread전표리스트(ByVal 전표 As cls전표)
        Dim index As Integer

        If (m_strCallerID <> "2100") Then
            Exit Sub
        End If

        index = Dialog.Dialog2100.spread전표리스트.ActiveSheet.ActiveRowIndex
        Call updateRowSpread전표리스트(index, 전표)

        With Dialog.Dialog2100
            Call .getValuespread전표리스트(index)
            Call .setValueDialogItems(.m_전표)
            Call .displaySpread상품리스트()
        End With
    End Sub

    ''' <summary>
    ''' Adds an empty row at the end and makes it active before filling it. Because row equals the
    ''' old RowCount, the row check in updateRowSpread전표리스트 passes once the row exists.
    ''' </summary>
    Private Sub appendRowSpread전표리스트(ByVal 전표 As cls전표)
        Dim row As Integer

        If (m_strCallerID <> "2100") Then
            Exit Sub
        End If

        row = Dialog.Dialog2100.spread전표리스트.ActiveSheet.RowCount
        Dialog.Dialog2100.spread전표리스트.ActiveSheet.AddRows(row, 1)
        Dialog.Dialog2100.spread전표리스트.ActiveSheet.ActiveRowIndex = row
        Call updateRowSpread전표리스트(row, 전표)

        With Dialog.Dialog2100
            Call .getValuespread전표리스트(row)
            Call .setValueDialogItems(.m_전표)
            Call .displaySpread상품리스트()
        End With
    End Sub
End Class
