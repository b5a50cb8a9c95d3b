' Prepares the after-sales ledger form: tooltips, window title, permission-based save buttons,
' toolbar tool states, and the initial load for each work kind. initForms is the entry point. It
' runs initFirst and initDialogItems, sets the toolbar through setToolStatus, disables both save
' buttons, and then branches on m_str작업종류. For 추가 it numbers a new receipt voucher and links the
' ledger to it. For 수정 and 조회 it loads the receipt voucher and each linked voucher into its own
' spread. Only 수정 snapshots m_대장, m_전표 and, when shipped, m_매출전표 into their 이전 copies before
' renumbering the voucher. The two closing helpers push a saved ledger back to Dialog2200 when
' that screen opened this form.
Imports TALBENEX.Common
Imports TALBENEX.Dialog
Imports TALBENEX.DatabaseManager
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class AfterSalesVoucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toolbar tools are looked up by string key, so these keys must match the tools defined on
    ''' Toolbars. Control tooltips go through the shared ToolTip1 component.
    ''' </summary>
    Private Sub setToolTips()
        Toolbars.Tools("수정전전표").SharedProps.ToolTipText = "수정되기 이전의 전표를 조회합니다."
        Toolbars.Tools("명세서").SharedProps.ToolTipText = "거래명세서를 인쇄합니다."
        Toolbars.Tools("계산서").SharedProps.ToolTipText = "세금계산서를 발행합니다."

        Toolbars.Tools("저장후명세서출력").SharedProps.ToolTipText = "전표를 저장한 후 거래명세서를 인쇄합니다."
        Toolbars.Tools("저장후닫기").SharedProps.ToolTipText = "전표를 저장한 후 이 화면을 닫습니다."
        Toolbars.Tools("닫기").SharedProps.ToolTipText = "현재작업을 취소하고 이 화면을 종료합니다."

        ' Multi-line tooltip texts are joined with vbCrLf, and a doubled vbCrLf leaves a blank
        ' line between paragraphs.
        ToolTip1.SetToolTip(cb거래처코드, "거래처를 선택합니다." & vbCrLf & _
        "거래처명을 입력하고 엔터키를 누르면 검색된 거래처가 표시됩니다." & vbCrLf & _
        vbCrLf & _
        "검색된 거래처가 1개이면 자동선택됩니다." & vbCrLf & _
        vbCrLf & _
        "검색된 거래처가 없는 경우 신규거래처 빠른등록 화면이 표시되는데" & vbCrLf & _
        "거래처정보의 중요 항목만 입력합니다.")

        ToolTip1.SetToolTip(cb전표종류, "전표종류를 선택하십시오." & vbCrLf & vbCrLf & _
        "매입=매입자료를 입력합니다." & vbCrLf & _
        "매출=매출자료를 입력합니다." & vbCrLf & _
        "재고조정=품목의 재고수량을 조정하기 위해 사용됩니다." & vbCrLf & _
        "  재고조정은 입고 기준이며 재고수량에 더하려면 +수량 빼려면 -수량을 입력합니다." & vbCrLf & _
        "AS선출고=A/S 상품이 입고되기 전에 고객에게 신규 상품을 외상으로 출고하는 경우에 사용합니다." & vbCrLf & _
        "  AS선출고된 상품이 A/S상품과 교체될 경우에는 AS선출고된 상품은 AS선출고 -수량으로 반입" & vbCrLf & _
        "  처리하고 기존 상품은 신규 매출전표를 사용하여 반입처리(-수량) 및 신규 매출(+수량)로" & vbCrLf & _
        "  처리합니다." & vbCrLf & _
        "데모수탁=데모용으로 전시할 상품이 입고된 경우에 사용합니다." & vbCrLf & _
        "판매수탁=판매 목적으로 상품을 수탁받은 경우에 사용합니다." & vbCrLf & _
        "데모위탁=데모용 상품을 거래처에 위탁할 경우에 사용합니다." & vbCrLf & _
        "판매위탁=판매 목적으로 상품을 거래처에 위탁할 경우에 사용합니다." _
        )

        ToolTip1.SetToolTip(ed접수장소, "접수장소를 입력합니다." & vbCrLf & vbCrLf & _
        "a/s접수를 여러곳에서 받을 경우 접수장소를 식별하기 위해 사용합니다")

        ToolTip1.SetToolTip(ed접수담당자, "접수담당자를 입력합니다.")

        ToolTip1.SetToolTip(ed접수내용, "접수내용을 입력합니다." & vbCrLf & vbCrLf & _
        "추가적으로 고객의 요청사항등도 입력합니다." & vbCrLf & vbCrLf & _
        "입력 작업 시 다음 항목으로의 이동은 TAB 또는 PageDown키를 사용합니다." _
        )

        ToolTip1.SetToolTip(cb처리상태, "처리상태를 지정합니다." & vbCrLf & vbCrLf & _
        "처리완료, 선출고완료, 선출고환입 및 출고완료를 체크한 경우" & vbCrLf & _
        "처리상태는 자동지정됩니다." _
        )

        ToolTip1.SetToolTip(chk처리완료여부, "처리완료 여부를 지정합니다." & vbCrLf & vbCrLf & _
        "A/S처리가 완료된 경우 체크합니다." _
        )

        ToolTip1.SetToolTip(cb처리방법, "처리방법를 지정합니다.")

        ToolTip1.SetToolTip(dt처리일시, "처리일자 및 시간을 지정합니다.")

        ToolTip1.SetToolTip(ed처리담당자, "처리담당자를 입력합니다.")

        ToolTip1.SetToolTip(ed고장원인, "고장원인을 입력합니다." & vbCrLf & vbCrLf & _
        "다음 항목으로의 이동은 TAB 또는 PageDown키를 사용합니다." _
        )

        ToolTip1.SetToolTip(ed처리내용, "처리내용을 입력합니다." & vbCrLf & vbCrLf & _
        "다음 항목으로의 이동은 TAB 또는 PageDown키를 사용합니다." _
        )

        ToolTip1.SetToolTip(cb배송방법, "제품 출고 시 배송방법을 지정합니다." & vbCrLf & vbCrLf & _
        "선출고 시 배송비는 별도로 지정합니다." _
        )

        ToolTip1.SetToolTip(ed운반비, "배송비를 품목으로 처리하지 않고 운반비 계정으로 처리할 경우 입력합니다." & vbCrLf & vbCrLf & _
        "또한 배송방법에 택배선불 등의 선불요금인 경우에만 입력합니다." _
        )

        ToolTip1.SetToolTip(dt방문예정일시, "출장처리인 경우 방문예정일자 및 시간을 지정합니다.")

        ToolTip1.SetToolTip(dt출고예정일시, "처리예정일시(직접수령) 또는 출고예정일시(배송처리)를 지정합니다.")


        ToolTip1.SetToolTip(chk선출고완료여부, "선출고완료 여부를 지정합니다." & vbCrLf & _
        "처리방법에 선출고가 지정되어야 하며" & vbCrLf & _
        "선출고완료 후에는 선출고된 품목이 반입(환입)될 때" & vbCrLf & _
        "우측의 선출고환입 항목을 체크합니다." _
        )

        ToolTip1.SetToolTip(dt선출고일자, "선출고 일자를 지정합니다.")
        ToolTip1.SetToolTip(btn선출고전표수정, "선출고전표를 수정합니다.")
        ToolTip1.SetToolTip(ed선출고담당자, "선출고담당자를 입력합니다.")

        ToolTip1.SetToolTip(chk환입완료여부, "선출고환입완료 여부를 지정합니다." & vbCrLf & _
        "처리방법에 선출고가 지정되어야 하며" & vbCrLf & _
        "선출고완료 후에 선출고된 품목이 반입(환입)될 때" & vbCrLf & _
        "체크합니다." _
        )

        ToolTip1.SetToolTip(dt환입일자, "선출고환입 일자를 지정합니다.")
        ToolTip1.SetToolTip(btn환입전표수정, "선출고환입 전표를 수정합니다.")
        ToolTip1.SetToolTip(ed환입담당자, "선출고환입 담당자를 입력합니다.")

        ToolTip1.SetToolTip(chk출고완료여부, "출고완료 여부를 지정합니다." & vbCrLf & _
        "처리방법에 수리 또는 교체출고로 지정된 경우 출고완료가 가능하며" & vbCrLf & _
        "선출고인 경우 선출고환입완료 체크 후에 출고완료가 가능합니다." _
        )

        ToolTip1.SetToolTip(dt출고일자, "출고일자를 지정합니다.")
        ToolTip1.SetToolTip(btn교체전표수정, "교체출고된 전표(매출전표)를 수정합니다.")
        ToolTip1.SetToolTip(ed출고담당자, "출고담당자를 입력합니다.")

        ToolTip1.SetToolTip(ed외상금액, "외상금액을 입력합니다.")
        ToolTip1.SetToolTip(ed현금금액, "현금으로 결제된(한) 금액을 입력합니다.")
        ToolTip1.SetToolTip(ed은행금액, "은행계좌로 결제된(한) 금액을 입력합니다.")
        ToolTip1.SetToolTip(ed카드금액, "신용카드로 결제된(한) 금액을 입력합니다.")
        ToolTip1.SetToolTip(ed어음금액, "어음으로 결제된(한) 금액을 입력합니다.")

        ToolTip1.SetToolTip(cb계좌번호, "결제된(한) 은행계좌를 선택합니다.")
        ToolTip1.SetToolTip(cb카드번호, "결제된(한) 신용카드를 선택합니다.")
        ToolTip1.SetToolTip(ed외상잔액, "선택한 거래처의 외상잔액입니다." & vbCrLf & _
        "+ 잔액이면 받을 금액이고 - 잔액이면 갚아야 할 금액입니다." _
        )

        ToolTip1.SetToolTip(chk상계후잔액, "외상잔액의 표시방법 입니다." & vbCrLf & _
        "이것을 체크하면 [외상잔액 = 외상매출금잔액 - 외상매입금잔액]이 표시됩니다." _
        )

        ToolTip1.SetToolTip(chk부가세계산, "부가세포함 여부입니다." & vbCrLf & _
        "부가세포함 하여 계산하려면 체크하십시오." _
        )

        ToolTip1.SetToolTip(chk거래처최근단가사용, "단가에 거래처의 최근거래 단가를 사용합니다." & vbCrLf & _
        "체크하지 않으면 상품정보에 등록된 단가를 사용합니다." _
        )

        ToolTip1.SetToolTip(chk손익금액, "품목별로 매출손익을 표시합니다.")

        ToolTip1.SetToolTip(llb거래처, "거래처의 A/S이력 및 최근 거래내역을 조회합니다." & vbCrLf & vbCrLf & _
        "마우스 우측 버튼을 클릭하면 팝업 메뉴가 표시됩니다." _
        )

        ToolTip1.SetToolTip(llb외상잔액, "거래처 원장을 조회합니다.")

        ToolTip1.SetToolTip(btn저장후계속, "전표를 저장한 후 전표입력 작업을 계속합니다.")
        ToolTip1.SetToolTip(btn저장후닫기, "전표를 저장한 후 이 화면을 닫습니다.")
        ToolTip1.SetToolTip(btn취소, "현재작업을 취소하고 이 화면을 닫습니다.")

        ToolTip1.SetToolTip(spread입고, "이곳에 A/S입고 품목을 등록합니다." & vbCrLf & vbCrLf & "입력모드 전환: 문자를 직접입력하거나 <F2>키를 누르면 입력모드로 전환됩니다.")
        ToolTip1.SetToolTip(spread출고, "이곳에 A/S출고 품목이 표시됩니다.")
        ToolTip1.SetToolTip(spread매출, "이곳에 A/S매출 품목을 등록합니다." & vbCrLf & "(부품, S/W설치비, 수리비 및 운반비 등...)" & vbCrLf & vbCrLf & "입력모드 전환: 문자를 직접입력하거나 <F2>키를 누르면 입력모드로 전환됩니다.")
        ToolTip1.SetToolTip(spread교체, "이곳에 교체 품목이 표시됩니다.")
        ToolTip1.SetToolTip(spread선출고, "이곳에 선출고 품목이 표시됩니다.")
        ToolTip1.SetToolTip(spread환입, "이곳에 환입 품목이 표시됩니다.")
    End Sub

    ''' <summary>
    ''' Builds the window caption as screen id, a dash and a caption chosen by work kind, for
    ''' example "&lt;id&gt;-A/S 관리대장 수정 및 처리작업" for 수정. A kind outside the three cases leaves 제목 as
    ''' Nothing, which concatenates as an empty string, giving just "&lt;id&gt;-".
    ''' </summary>
    Private Sub set제목()
        Dim 제목 As String
        Select Case m_str작업종류
            Case DatabaseManager.cls작업종류.추가
                제목 = "A/S 관리대장 등록"
            Case DatabaseManager.cls작업종류.수정
                제목 = "A/S 관리대장 수정 및 처리작업"
            Case DatabaseManager.cls작업종류.조회
                제목 = "A/S 관리대장 조회"
        End Select

        ' The composed Me.Text is also handed to cls공통.set윈도우제목 so both places show the same
        ' caption.
        Me.Text = cls공통.getScrId(ScreenId) & "-" & 제목
        cls공통.set윈도우제목(Me, Me.Text)
    End Sub

    ''' <summary>
    ''' Remembers the current Enabled state of both save buttons, disables them, then restores each
    ''' remembered state only where the permission record allows it. This can keep a button off or
    ''' put it back, but never turns on a button that was already off. If no permission record is
    ''' read, both buttons stay disabled. Example: both buttons on and the user has only 수정권한, so
    ''' 저장후계속 ends off and 저장후닫기 ends on.
    ''' </summary>
    Private Sub setAuthority()
        Dim b저장후계속 As Boolean = btn저장후계속.Enabled
        Dim b저장후닫기 As Boolean = btn저장후닫기.Enabled

        set제목()
        setToolTips()

        btn저장후계속.Enabled = False
        btn저장후닫기.Enabled = False

        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드 Then
                ' A 거부 permission aborts with an exception that the caller has to catch; the
                ' buttons are already disabled at that point.
                If .have거부권한 Then Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")

                If .have추가권한 Then btn저장후계속.Enabled = b저장후계속
                If .have수정권한 Then btn저장후닫기.Enabled = b저장후닫기
                If .have조회권한 Then
                End If
                ' 모든권한 restores both remembered states regardless of the individual grants above.
                If .have모든권한 Then
                    btn저장후계속.Enabled = b저장후계속
                    btn저장후닫기.Enabled = b저장후닫기
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Computes toolbar enable flags from the work kind. For 추가, only 저장후명세서출력 and 저장후닫기 are on.
    ''' For 수정, the print tools 접수증, 명세서 and 계산서 are also on. For 조회, the print tools are on but
    ''' both save tools are off.
    ''' </summary>
    Private Sub setToolStatus()
        Dim b수정전전표 As Boolean = False
        Dim b접수증 As Boolean = False
        Dim b명세서 As Boolean = False
        Dim b계산서 As Boolean = False
        Dim b저장후명세서출력 As Boolean = False
        Dim b저장후닫기 As Boolean = False

        b저장후닫기 = True

        Select Case m_str작업종류
            Case cls작업종류.수정, cls작업종류.조회
                ' A nonzero 이전전표번호 means an earlier voucher exists to show, so the 수정전전표 tool is
                ' enabled only then.
                If m_전표.이전전표번호 <> 0 Then b수정전전표 = True
                b접수증 = True
                b명세서 = True
                b계산서 = True
        End Select

        b저장후명세서출력 = True
        If m_str작업종류 = cls작업종류.조회 Then
            b저장후명세서출력 = False
            b저장후닫기 = False
        End If

        Toolbars.Tools("수정전전표").SharedProps.Enabled = b수정전전표
        Toolbars.Tools("접수증").SharedProps.Enabled = b접수증
        Toolbars.Tools("명세서").SharedProps.Enabled = b명세서
        Toolbars.Tools("계산서").SharedProps.Enabled = b계산서

        Toolbars.Tools("저장후명세서출력").SharedProps.Enabled = b저장후명세서출력
        Toolbars.Tools("저장후닫기").SharedProps.Enabled = b저장후닫기
    End Sub

    ''' <summary>
    ''' Returns True only when every step succeeds. A False from any helper returns False at once,
    ''' and any exception is reported through disErrMsg before returning False. initFirst and
    ''' initDialogItems run before any voucher data is touched.
    ''' </summary>
    Public Function initForms() As Boolean
        ' The same variable is passed to every loadSpread매입매출장2120 call below; this method does
        ' not read it afterwards.
        Dim 반입금액 As Double = 0

        Try
            If Not initFirst() Then Return False
            If Not initDialogItems() Then Return False
            setToolStatus()

            ' Both save buttons start disabled and are re-enabled per case: both for 추가, only
            ' 저장후닫기 for 수정, and neither for 조회.
            btn저장후계속.Enabled = False
            btn저장후닫기.Enabled = False

            Select Case m_str작업종류
                Case cls작업종류.추가
                    ' The voucher gets its date and kind before assign신규전표번호 runs. The ledger's
                    ' receipt fields are copied only afterwards, so the ledger points at the newly
                    ' assigned number.
                    m_전표.거래일자 = g_작업환경.작업일자   'S2 읽기-> 신규전표하는 계에 대한 정보 읽기
                    m_전표.전표종류 = m_str전표종류
                    assign신규전표번호()

                    m_대장.접수일자 = m_전표.거래일자
                    m_대장.접수전표번호 = m_전표.전표번호
                    m_대장.접수전표종류 = m_전표.전표종류

                    btn저장후계속.Enabled = True
                    btn저장후닫기.Enabled = True

                    Toolbars.Tools("수정전전표").SharedProps.Enabled = False

                Case cls작업종류.수정
                    ' In 수정 mode the ledger's receipt key comes from the form's m_거래일자, m_전표번호 and
                    ' m_str전표종류, which identify the existing record that setDialogItems then
                    ' loads.
                    m_대장.접수일자 = m_거래일자      'S3
                    m_대장.접수전표번호 = m_전표번호
                    m_대장.접수전표종류 = m_str전표종류

                    ' setDialogItems must succeed before m_대장 is copied into m_이전대장, so the
                    ' snapshot holds the loaded state rather than an empty ledger.
                    If Not setDialogItems() Then Return False

                    'S5
                    m_대장.copyTo(m_이전대장)

                    '반입 -------------------------------------------------------------------
                    If Not cls매입매출장.loadSpread매입매출장2120(spread입고, strFieldArray, 22, m_전표.거래일자, m_전표.전표번호, m_전표.전표종류, m_전표.창고번호, 반입금액, m_전표.부가세율) Then Return False
                    ' A linked voucher number of 0 means that voucher does not exist, so its
                    ' spread is left unloaded. The sales and replacement vouchers are read on
                    ' 출고일자, 선출고 on 선출고일자, and 환입 on 환입일자. All of them use the receipt voucher's
                    ' 창고번호 and 부가세율.
                    If m_대장.출고전표번호 <> 0 Then
                        If Not cls매입매출장.loadSpread매입매출장2120(spread출고, strFieldArray, 22, m_대장.출고일자, m_대장.출고전표번호, m_대장.출고전표종류, m_전표.창고번호, 반입금액, m_전표.부가세율) Then Return False
                    End If

                    If m_대장.매출전표번호 <> 0 Then
                        If Not cls매입매출장.loadSpread매입매출장2120(spread매출, strFieldArray, 22, m_대장.출고일자, m_대장.매출전표번호, m_대장.매출전표종류, m_전표.창고번호, 반입금액, m_전표.부가세율) Then Return False
                    End If

                    If m_대장.교체전표번호 <> 0 Then
                        If Not cls매입매출장.loadSpread매입매출장2120(spread교체, strFieldArray, 22, m_대장.출고일자, m_대장.교체전표번호, m_대장.교체전표종류, m_전표.창고번호, 반입금액, m_전표.부가세율) Then Return False
                    End If

                    If m_대장.선출고전표번호 <> 0 Then
                        If Not cls매입매출장.loadSpread매입매출장2120(spread선출고, strFieldArray, 22, m_대장.선출고일자, m_대장.선출고전표번호, m_대장.선출고전표종류, m_전표.창고번호, 반입금액, m_전표.부가세율) Then Return False
                    End If

                    If m_대장.환입전표번호 <> 0 Then
                        If Not cls매입매출장.loadSpread매입매출장2120(spread환입, strFieldArray, 22, m_대장.환입일자, m_대장.환입전표번호, m_대장.환입전표종류, m_전표.창고번호, 반입금액, m_전표.부가세율) Then Return False
                    End If

                    'S7
                    m_전표.copyTo(m_이전전표)    '매출원장 데이터를 copy. m_이전전표
                    'S8
                    '2004년 10월11일 변경. 출고완료된 제품은 반입(A/S출고)만 실행할
                    ' 수 있었는데 매출전표를 읽어 오고 있지않았기 때문에 출고완료후 출력 및 매출전표변경이 되지않았다.
                    ' 매출전표는 출고완료된 제품 A/S출고시에만 이력을 비교하고 있다
                    If m_대장.출고완료여부 = "Y" And m_대장.매출전표번호 <> 0 Then
                        ' The sales voucher is snapshotted only when the item is marked shipped
                        ' ("Y") and a sales voucher number exists.
                        m_매출전표.copyTo(m_이전매출전표)
                    End If

                    ' This runs after m_전표 has been copied to m_이전전표. After assign신규전표번호 gives
                    ' m_전표 a new number, m_이전전표.전표번호 still holds the old one, which the bank and
                    ' card copies below rely on.
                    m_전표.assign이전거래일자(m_이전전표)   '수정전 원거래일자에 대한 계정정보 읽기, 수정전전표는 m_이전전표에 copy
                    assign신규전표번호()      '전표번호를 증가시키는게 아니라 MAX(전표번호)+1 을 assign해 준다.

                    ' With AndAlso, the bank-detail copy is skipped when a single account is in
                    ' use. Otherwise the rows for the old voucher number are duplicated under the
                    ' new number on the same 거래일자, and a failed copy aborts initialization.
                    If Not g_작업환경.b단일계좌사용 AndAlso Not cls은행계좌내역.copy계좌내역레코드(m_전표.거래일자, m_이전전표.전표번호, m_전표.전표번호) Then
                        Return False
                    End If

                    ' Card details follow the same rule as bank details, keyed on b단일카드사용.
                    If Not g_작업환경.b단일카드사용 AndAlso Not cls카드내역.copy카드내역레코드(m_전표.거래일자, m_이전전표.전표번호, m_전표.전표번호) Then
                        Return False
                    End If


                    btn저장후닫기.Enabled = True

                    ' Opens the tab that matches 처리방법. "1", "4" and "5" open 매출, "2" opens 교체, and
                    ' "3" opens 환입 when 환입완료여부 is "Y", otherwise 선출고. Row 0 of that spread is read
                    ' before display품명. Any other value leaves the tab unchanged and skips
                    ' display품명.
                    Select Case m_대장.처리방법
                        Case "1", "4", "5"
                            MainTabs.SelectedTab = MainTabs.Tabs("매출")
                            getValueRowSpread(spread매출, 0)
                            display품명()
                        Case "2"
                            MainTabs.SelectedTab = MainTabs.Tabs("교체")
                            getValueRowSpread(spread교체, 0)
                            display품명()
                        Case "3"
                            If m_대장.환입완료여부 = "Y" Then
                                MainTabs.SelectedTab = MainTabs.Tabs("환입")
                                getValueRowSpread(spread환입, 0)
                            Else
                                MainTabs.SelectedTab = MainTabs.Tabs("선출고")
                                getValueRowSpread(spread선출고, 0)
                            End If
                            display품명()
                    End Select

                    ' The 매출 spread is recalculated whatever 처리방법 selected above.
                    calcSpread(cls전표종류.매출, spread매출)

                    ' Of the three work kinds, only 수정 unlocks the processing, shipping and
                    ' payment groups.
                    grp처리내역.Enabled = True
                    grp출고내역.Enabled = True
                    pnl결제내역.Enabled = True

                ' 조회 loads the same spreads as 수정 but takes no snapshots, assigns no new number
                ' and copies no bank or card rows.
                Case cls작업종류.조회
                    m_대장.접수일자 = m_거래일자
                    m_대장.접수전표번호 = m_전표번호
                    m_대장.접수전표종류 = m_str전표종류

                    If Not setDialogItems() Then Return False

                    '반입 -------------------------------------------------------------------
                    If Not cls매입매출장.loadSpread매입매출장2120(spread입고, strFieldArray, 22, m_전표.거래일자, m_전표.전표번호, m_전표.전표종류, m_전표.창고번호, 반입금액, m_전표.부가세율) Then Return False
                    If m_대장.출고전표번호 <> 0 Then
                        If Not cls매입매출장.loadSpread매입매출장2120(spread출고, strFieldArray, 22, m_대장.출고일자, m_대장.출고전표번호, m_대장.출고전표종류, m_전표.창고번호, 반입금액, m_전표.부가세율) Then Return False
                    End If

                    If m_대장.매출전표번호 <> 0 Then
                        If Not cls매입매출장.loadSpread매입매출장2120(spread매출, strFieldArray, 22, m_대장.출고일자, m_대장.매출전표번호, m_대장.매출전표종류, m_전표.창고번호, 반입금액, m_전표.부가세율) Then Return False
                    End If

                    If m_대장.교체전표번호 <> 0 Then
                        If Not cls매입매출장.loadSpread매입매출장2120(spread교체, strFieldArray, 22, m_대장.출고일자, m_대장.교체전표번호, m_대장.교체전표종류, m_전표.창고번호, 반입금액, m_전표.부가세율) Then Return False
                    End If

                    If m_대장.선출고전표번호 <> 0 Then
                        If Not cls매입매출장.loadSpread매입매출장2120(spread선출고, strFieldArray, 22, m_대장.선출고일자, m_대장.선출고전표번호, m_대장.선출고전표종류, m_전표.창고번호, 반입금액, m_전표.부가세율) Then Return False
                    End If

                    '반입 -------------------------------------------------------------------
                    If m_대장.환입전표번호 <> 0 Then          '관리대장에 환입전표번호가 있을때만 
                        If Not cls매입매출장.loadSpread매입매출장2120(spread환입, strFieldArray, 22, m_대장.환입일자, m_대장.환입전표번호, m_대장.환입전표종류, m_전표.창고번호, 반입금액, m_전표.부가세율) Then Return False
                    End If

                    ' In view mode the header fields are locked so the voucher kind, date,
                    ' customer and remark cannot be edited.
                    cb전표종류.Enabled = False
                    dt거래일자.Enabled = False
                    cb거래처코드.Enabled = False
                    ed비고.ReadOnly = True

                    Select Case m_대장.처리방법
                        Case "1", "4", "5"
                            MainTabs.SelectedTab = MainTabs.Tabs("매출")
                            getValueRowSpread(spread매출, 0)
                            display품명()
                        Case "2"
                            MainTabs.SelectedTab = MainTabs.Tabs("교체")
                            getValueRowSpread(spread교체, 0)
                            display품명()
                        Case "3"
                            If m_대장.환입완료여부 = "Y" Then
                                MainTabs.SelectedTab = MainTabs.Tabs("환입")
                                getValueRowSpread(spread환입, 0)
                            Else
                                MainTabs.SelectedTab = MainTabs.Tabs("선출고")
                                getValueRowSpread(spread선출고, 0)
                            End If
                            display품명()
                    End Select

                    calcSpread(cls전표종류.매출, spread매출)

                ' An unset or unknown work kind tells the user and returns False without the focus
                ' or setup steps that follow.
                Case Else
                    MsgBox("작업종류가 지정되지 않았습니다.", vbInformation)
                    Return False
            End Select

            ' Focus goes to the customer combo before 전표종류별_환경설정 applies the voucher-kind-specific
            ' settings.
            cb거래처코드.Focus()

            전표종류별_환경설정()

            Return True
        Catch ex As Exception
            ' After reporting the error, control falls through to the Return False below.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Does nothing unless this form was opened by caller "2200". It writes the ledger into
    ''' Dialog2200's active row and then reads that row back, so the dialog's m_대장 reflects what the
    ''' grid now holds. The dialog's detail fields and product list are then redrawn from that m_대장.
    ''' </summary>
    Private Sub updateCurrentRowSpread관리대장(ByVal 대장 As clsAS관리대장)
        If m_strCallerID <> "2200" Then Return

        Dim r As Integer = Dialog.Dialog2200.spread관리대장.ActiveSheet.ActiveRowIndex

        With Dialog.Dialog2200
            .setValuespread관리대장(r, 대장)
            .getValuespread관리대장(r)

            .setValueDialogItems(.m_대장)
            .displaySpread상품리스트()
        End With
    End Sub

    ''' <summary>
    ''' Also limited to caller "2200". The new row index equals the row count before adding, for
    ''' example 5 existing rows give index 5. The new row is made active before it is filled and
    ''' read back like an updated row.
    ''' </summary>
    Private Sub appendRowSpread관리대장(ByVal 대장 As clsAS관리대장)
        If m_strCallerID <> "2200" Then Return

        Dim r As Integer = Dialog.Dialog2200.spread관리대장.ActiveSheet.RowCount

        Dialog.Dialog2200.spread관리대장.ActiveSheet.AddRows(r, 1)
        Dialog.Dialog2200.spread관리대장.ActiveSheet.ActiveRowIndex = r

        With Dialog.Dialog2200
            .setValuespread관리대장(r, 대장)
            .getValuespread관리대장(r)

            .setValueDialogItems(.m_대장)
            .displaySpread상품리스트()
        End With
    End Sub
End Class
