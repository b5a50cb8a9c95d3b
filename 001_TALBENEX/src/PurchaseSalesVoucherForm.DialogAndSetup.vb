' Moves a purchase/sales voucher between the form's controls and the m_전표 record, and prepares the
' form for one of three work modes. initForms drives the setup. It reads the mode in m_str작업종류,
' then either loads an existing voucher through setDialogItems and the line grid or starts a new
' one, and it assigns a voucher number through assign신규전표번호. getDialogItems is the reverse path
' and gathers the controls back into m_전표. These methods share m_전표, m_str전표종류 and m_str고객담당자, and
' the combo boxes carry values in the name=code text form that setDialogItems writes and
' getDialogItems splits.
Partial Public Class PurchaseSalesVoucherForm
    Inherits System.Windows.Forms.Form

#Region "인스턴스 변수"

#End Region

#Region "프롱트 End"

    ''' <summary>
    ''' Copies the header controls into m_전표. There is no Try here, so a warehouse combo whose code
    ''' part is not numeric raises a cast exception to the caller. Fields with no control in this
    ''' form (운반비, 외상금액, 현금금액, card fee and so on) are reset to zero or empty on every call.
    ''' </summary>
    Private Sub getDialogItems()

        m_전표.거래일자 = Me.dt거래일자.Value.Date
        m_전표.전표번호 = CType(cls공통.checknull(Me.ed전표번호.Text, "N"), Integer)
        m_전표.전표종류 = CType(Me.ucb전표종류.Value, String)
        m_전표.전표종류명 = Me.ucb전표종류.Text
        m_전표.전표보조종류 = "1"

        ' Kept in step with the combo so that later calls such as set제목 and setDialog외상잔액 see the
        ' type chosen now.
        m_str전표종류 = m_전표.전표종류

        ' Only a new voucher clears its links to a previous, related or last-modified voucher;
        ' #1/1/0001# is Date.MinValue and serves as the empty date. In the other modes these
        ' fields keep the values already in m_전표.
        If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then

            With m_전표
                .이전거래일자 = #1/1/0001#
                .이전전표번호 = 0
                .이전전표종류 = ""

                .관련일자 = #1/1/0001#
                .관련전표번호 = 0
                .관련전표종류 = ""

                .최종수정일자 = #1/1/0001#
                .최종수정자 = ""

            End With
        End If

        ' The combo text has the form name=code, as written by setDialogItems, so part 1 is the
        ' code and part 0 is the name. For example, "ABC=C01" gives code C01 and name ABC.
        m_전표.거래처코드 = cls공통.getSplitValue(Trim(cb거래처코드.Text), 1)

        m_전표.거래처명 = cls공통.getSplitValue(Trim(cb거래처코드.Text), 0)

        m_전표.창고번호 = CType(cls공통.getSplitValue(cb창고번호.Text, 1), Integer)
        m_전표.창고번호2 = CType(cls공통.getSplitValue(cb창고번호2.Text, 1), Integer)

        m_전표.계정코드 = Trim(cb계정코드.Text)
        m_전표.계정명 = m_전표.계정코드

        m_전표.고객담당자 = cb영업담당자.Text

        m_전표.상대계정코드 = ""
        m_전표.상대계정명 = ""

        m_전표.공급가액 = CType(cls공통.checknull(Trim(Me.ed공급가액.Text), "D"), Double)
        m_전표.부가세 = CType(cls공통.checknull(Trim(Me.ed부가세.Text), "D"), Double)
        ' The rate follows the checkbox, not the entered 부가세 amount. setDialogItems maps a stored
        ' rate of 0 back to an unchecked box, so the two stay consistent.
        If Me.chk부가세계산.Checked Then
            m_전표.부가세율 = g_작업환경.d부가세율 '부가세율
        Else
            m_전표.부가세율 = 0
        End If
        m_전표.합계금액 = CType(cls공통.checknull(Trim(Me.ed합계금액.Text), "D"), Double)
        m_전표.운반비부담 = ""
        m_전표.운반비 = 0
        m_전표.외상금액 = 0
        m_전표.상대계정금액 = 0
        m_전표.현금금액 = 0
        m_전표.은행금액 = 0
        m_전표.계좌번호 = Trim(Me.ed계좌번호.Text)
        m_전표.계좌명 = ""
        m_전표.은행명 = ""
        m_전표.카드거래종류 = ""
        m_전표.카드금액 = 0
        m_전표.카드구분 = ""
        m_전표.카드번호 = Trim(Me.ed카드번호.Text)
        m_전표.카드명 = m_전표.카드번호
        m_전표.카드수수료율 = 0
        m_전표.카드수수료 = 0
        m_전표.어음금액 = 0
        m_전표.어음번호 = Trim(Me.ed어음번호.Text)
        m_전표.적요 = Trim(Me.ed적요.Text)
        m_전표.비고 = Trim(Me.ed비고.Text)
        m_전표.내부전달사항 = Trim(Me.ed내부전달사항.Text)
        m_전표.폐기여부 = "N"
        m_전표.카드사코드 = ""

    End Sub

    ''' <summary>
    ''' Shows the customer's outstanding credit balance in ed외상잔액 and always returns True. An empty
    ''' code or a failed lookup leaves the box blank rather than showing 0.
    ''' </summary>
    Private Function setDialog외상잔액(ByVal 거래처코드 As String) As Boolean

        Dim dAmt As Double
        Dim d이전외상매출잔액 As Double
        Dim d외상매출금 As Double
        Dim d외상매입금 As Double

        Dim STR_링크문자 As String = ""

        If 거래처코드 = "" Then
        ElseIf m_거래처원장.get거래처외상잔액(거래처코드, d이전외상매출잔액, d외상매출금, d외상매입금) = False Then
        Else

            If g_작업환경.거래처외상잔액_b상계후잔액표시여부 Then
                ' get거래처외상잔액 fills its outputs by position (payables, receivables, card
                ' receivables), so d이전외상매출잔액 holds the payables balance here and this is
                ' 외상매출금잔액 - 외상매입금잔액, as the tooltip on chk상계후잔액 says.
                dAmt = d외상매출금 - d이전외상매출잔액
            Else

                ' Without netting, only a 견적서 picks a figure; for any other voucher type dAmt
                ' stays 0 and the box shows the formatted zero.
                Select Case m_str전표종류
                    Case cls전표종류.견적서
                        dAmt = d외상매출금
                End Select

            End If

            STR_링크문자 = cls작업환경.format_internal(dAmt)
        End If

        Me.ed외상잔액.Text = STR_링크문자
        Return True

    End Function


    ''' <summary>
    ''' Loads the voucher identified by m_전표's date and number, which initForms sets beforehand,
    ''' into m_전표 and then fills the controls from it. Returns False with no message when the record
    ''' is not found, and False with the exception text when filling fails.
    ''' </summary>
    Private Function setDialogItems() As Boolean

        Dim bResult As Boolean = True

        ' A number of 0 means no voucher was chosen, so the form is cleared instead of querying.
        If m_전표.전표번호 = 0 Then
            resetDialogItems()
            MsgBox("1102-매입/매출전표: setDialogItems(): 전표번호가 지정되지 않았습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
            Return False
        End If

        Try
            If m_전표.get전표레코드(m_전표) = False Then
                Return False
            End If

            ' Called after the load so the title uses the customer name and phone numbers just
            ' read.
            set제목()

            With m_전표
                dt거래일자.Value = .거래일자
                ed전표번호.Text = CStr(.전표번호)
                ucb전표종류.Text = .전표종류명
                ucb전표종류.Value = .전표종류
                cb거래처코드.Text = .거래처명 & "=" & .거래처코드

                m_str전표종류 = .전표종류



                ' Relies on m_str전표종류 being set on the line above, because the voucher type
                ' decides which balance is shown.
                setDialog외상잔액(.거래처코드)

                cb창고번호.Text = .창고명 & "=" & CStr(.창고번호)
                cb창고번호2.Text = .창고명2 & "=" & CStr(.창고번호2)

                ' A stored rate of 0 unchecks the box. Grid columns 13 and 14 are then shown only
                ' when the box is checked, and ed부가세 becomes read-only when it is not.
                If .부가세율 = 0 Then
                    chk부가세계산.Checked = False
                Else
                    chk부가세계산.Checked = True
                End If

                With spread매입매출장.ActiveSheet
                    .Columns(13).Visible = Me.chk부가세계산.Checked
                    .Columns(14).Visible = Me.chk부가세계산.Checked
                End With

                Me.ed부가세.[ReadOnly] = Not chk부가세계산.Checked


                Me.ed공급가액.Text = cls작업환경.format_internal(.공급가액)
                ed부가세.Text = cls작업환경.format_internal(.부가세)
                Me.ed합계금액.Text = cls작업환경.format_internal(.합계금액)


                Me.ed계좌번호.Text = .계좌번호
                Me.ed카드번호.Text = .카드번호
                Me.ed어음번호.Text = .어음번호
                ed적요.Text = .적요
                Me.ed비고.Text = .비고
                ed내부전달사항.Text = .내부전달사항
                chk폐기여부.Checked = False
                If .폐기여부 = "Y" Then
                    chk폐기여부.Checked = True
                End If
                cb계정코드.Text = .계정코드

                ' Falls back to the rep remembered by set고객담당자 when the stored voucher has none;
                ' this also writes the fallback into m_전표.
                If .고객담당자 = "" Then
                    .고객담당자 = m_str고객담당자
                End If

                cb영업담당자.Text = .고객담당자

            End With
        Catch ex As Exception
            bResult = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
        End Try

        Return bResult

    End Function

    ''' <summary>
    ''' Toggles only the two save buttons. setAuthority reads their current state as the upper bound
    ''' it may restore.
    ''' </summary>
    Private Sub enableDialogItems(ByVal bVal As Boolean)
        Try

            btn저장후계속.Enabled = bVal

            btn저장후닫기.Enabled = bVal

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub enableDialogItems2(ByVal bVal As Boolean)

        Me.chk부가세계산.Enabled = bVal
        Me.ed계좌번호.Enabled = bVal
        Me.ed카드번호.Enabled = bVal
        Me.ed어음번호.Enabled = bVal

        Me.ed매출손익.Enabled = bVal
        Me.ed내부전달사항.Enabled = bVal
        Me.cb계정코드.Enabled = bVal

        Me.cb영업담당자.Enabled = bVal

    End Sub

    ''' <summary>
    ''' Copies one grid row into m_매입매출장. Returns False for an empty sheet and True for a blank
    ''' product code; in that case only 상품코드 is cleared, and the other fields keep the previous
    ''' row's values.
    ''' </summary>
    Private Function getValueRowSpread매입매출장(ByVal row As Integer) As Boolean

        Try
            If Me.spread매입매출장.ActiveSheet.RowCount <= 0 Then
                Return False
            End If

            If Trim(spread매입매출장.ActiveSheet.Cells(row, COL_LIST.상품코드).Text) = "" Then
                m_매입매출장.상품코드 = ""
                Return True
            Else
                With spread매입매출장.ActiveSheet
                    m_매입매출장.상품코드 = .Cells(row, COL_LIST.상품코드).Text
                    m_매입매출장.상품마스터.상품코드 = m_매입매출장.상품코드

                    m_매입매출장.상품마스터.상품분류코드 = ""
                    m_매입매출장.상품마스터.상품분류명 = .Cells(row, COL_LIST.상품분류명).Text

                    m_매입매출장.상품마스터.상품제조사 = .Cells(row, COL_LIST.상품제조사).Text
                    m_매입매출장.상품마스터.상품모델명 = .Cells(row, COL_LIST.상품모델명).Text

                    m_매입매출장.상품마스터.상품명 = .Cells(row, COL_LIST.상품명).Text
                    m_매입매출장.상품마스터.상품규격 = .Cells(row, COL_LIST.상품규격).Text
                    m_매입매출장.상품마스터.상품단위 = .Cells(row, COL_LIST.상품단위).Text

                    ' These two cells are converted without checknull, so blank or non-numeric
                    ' text throws. The Catch reports it, and the function then ends returning its
                    ' default, False. The stock figure is stored through cls상품마스터 rather than
                    ' m_매입매출장.
                    m_매입매출장.상품마스터.매입가격 = CType(.Cells(row, COL_LIST.이전매입단가).Text, Double)
                    cls상품마스터.상품현재고.상품현재고 = CType(.Cells(row, COL_LIST.현재고).Text, Double)

                    ' The amount cells go through checknull before conversion, unlike the two
                    ' cells above.
                    m_매입매출장.수량 = CType(cls공통.checknull(.Cells(row, COL_LIST.수량).Text, "D"), Double)
                    m_매입매출장.단가 = CType(cls공통.checknull(.Cells(row, COL_LIST.단가).Text, "D"), Double)
                    m_매입매출장.공급가 = CType(cls공통.checknull(.Cells(row, COL_LIST.공급가).Text, "D"), Double)
                    m_매입매출장.부가세 = CType(cls공통.checknull(.Cells(row, COL_LIST.부가세).Text, "D"), Double)
                    m_매입매출장.합계금액 = CType(cls공통.checknull(.Cells(row, COL_LIST.합계금액).Text, "D"), Double)

                End With

            End If

            Return True
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try


    End Function


    ''' <summary>
    ''' Gives m_전표 a voucher number based on its 거래일자, so 거래일자 must be set first. When both the
    ''' single-account and single-card options are on, no number is fetched: a new voucher gets 0
    ''' and an edited one keeps its current number. Otherwise a fresh number is required, and a
    ''' failure throws, which initForms catches.
    ''' </summary>
    Private Sub assign신규전표번호()


        If g_작업환경.b단일계좌사용 And g_작업환경.b단일카드사용 Then
            If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
                m_전표.전표번호 = 0
            End If
        Else

            If set신규전표번호() = False Then
                Throw New Exception("전표번호를 구하지 못했습니다. 다시 시도하여 주십시오.")
            End If
        End If

        dis전표번호()
    End Sub

    Private Function set신규전표번호() As Boolean

        ' A result of 0 is treated as failure, matching the rule in setDialogItems that 0 means no
        ' voucher.
        m_전표.전표번호 = cls전표.get신규전표번호(ScreenId, m_전표.거래일자, "")

        If m_전표.전표번호 = 0 Then
            Return False
        End If
        Return True
    End Function

    Private Sub dis전표번호()
        Me.ed전표번호.Text = CStr(m_전표.전표번호)
    End Sub

    ''' <summary>
    ''' The toolbar keys used here must match the ones setToolStatus enables and disables. Both
    ''' tooltip systems follow chk툴팁표시, so calling this again after the box changes refreshes them.
    ''' </summary>
    Private Sub setToolTips()

        ToolTip1.Active = chk툴팁표시.Checked
        ToolbarsManager.ShowToolTips = chk툴팁표시.Checked

        ToolbarsManager.Tools("수정전전표").SharedProps.ToolTipText = "수정되기 이전의 견적서를 조회합니다."
        ToolbarsManager.Tools("명세서").SharedProps.ToolTipText = "거래명세서를 인쇄합니다."
        ToolbarsManager.Tools("계산서").SharedProps.ToolTipText = "세금계산서를 발행합니다."
        ToolbarsManager.Tools("저장후명세서출력").SharedProps.ToolTipText = "견적서를 저장한 후 인쇄합니다."
        ToolbarsManager.Tools("저장후닫기").SharedProps.ToolTipText = "견적서를 저장한 후 이 화면을 닫습니다."
        ToolbarsManager.Tools("닫기").SharedProps.ToolTipText = "현재작업을 취소하고 이 화면을 종료합니다."

        ToolTip1.SetToolTip(Me.cb거래처코드, "거래처를 선택하십시오." & Microsoft.VisualBasic.vbCrLf &
        "거래처명을 입력하고 엔터키를 누르면 검색된 거래처가 표시됩니다." & Microsoft.VisualBasic.vbCrLf &
        "검색된 거래처가 1개이면 자동선택됩니다.")
        ToolTip1.SetToolTip(Me.ucb전표종류, "자료종류를 선택하십시오." & Microsoft.VisualBasic.vbCrLf &
            Microsoft.VisualBasic.vbCrLf &
            "견적서=견적서를 작성합니다." & Microsoft.VisualBasic.vbCrLf)

        ToolTip1.SetToolTip(Me.ed외상잔액, "선택한 거래처의 외상잔액입니다." & Microsoft.VisualBasic.vbCrLf &
        "+ 잔액이면 받을 금액이고 - 잔액이면 갚아야 할 금액입니다.")

        ToolTip1.SetToolTip(Me.chk상계후잔액, "외상잔액의 표시방법 입니다." & Microsoft.VisualBasic.vbCrLf &
        "이것을 체크하면 [외상잔액 = 외상매출금잔액 - 외상매입금잔액]이 표시됩니다.")

        ToolTip1.SetToolTip(Me.chk부가세계산, "부가세포함 여부입니다." & Microsoft.VisualBasic.vbCrLf &
            "부가세포함 하여 계산하려면 체크하십시오.")
        ToolTip1.SetToolTip(Me.chk거래처최근단가사용, "단가에 거래처의 최근거래 단가를 사용합니다." & Microsoft.VisualBasic.vbCrLf &
            "체크하지 않으면 상품정보에 등록된 단가를 사용합니다.")

        ToolTip1.SetToolTip(Me.chk손익금액, "품목별로 매출손익을 표시합니다.")

        ToolTip1.SetToolTip(Me.llb거래처, "거래처의 최근 거래내역을 조회합니다.")
        ToolTip1.SetToolTip(Me.llb외상잔액, "거래처 원장을 조회합니다.")

        ToolTip1.SetToolTip(Me.btn저장후계속, "견적서를 저장한 후 견적서작성 작업을 계속합니다.")
        ToolTip1.SetToolTip(Me.btn저장후닫기, "견적서를 저장한 후 이 화면을 닫습니다.")
        ToolTip1.SetToolTip(Me.btn취소, "현재작업을 취소하고 이 화면을 닫습니다.")

        ToolTip1.SetToolTip(Me.spread매입매출장, "입력모드 전환: 문자를 직접입력하거나 <F2>키를 누르면 입력모드로 전환됩니다.")
        ToolTip1.SetToolTip(Me.ed내부전달사항, "사내용 전달사항을 입력합니다." & Microsoft.VisualBasic.vbCrLf & "줄바꿈은 '\n'를 사용합니다.")

        ToolTip1.SetToolTip(Me.chk고급, "추가 기능을 사용할 수 있습니다.")
        ToolTip1.SetToolTip(Me.chk바코드사용, "상품별로 바코드를 미리 등록해 놓은 경우 품명을 검색하는 대신 바코드 스캐너로 스캔하여" & Microsoft.VisualBasic.vbCrLf &
        "상품을 찾을 수 있습니다.")
        ToolTip1.SetToolTip(Me.chk단가열에서다음행으로이동, "품명 열에서 바코드를 스캔하여 물품을 선택할 경우 수량 및 단가열 이후에 커서가" & Microsoft.VisualBasic.vbCrLf &
        "다음행으로 이동되도록 합니다." & Microsoft.VisualBasic.vbCrLf &
        "다음 물품의 바코드 스캔을 신속하게 하기 위함입니다.")

    End Sub

    ''' <summary>
    ''' Builds the window title as screen id-voucher type [mode], followed by the customer name and
    ''' phone numbers in parentheses, with commas only between non-empty parts. For example, name
    ''' ABC, no emergency number and phone 123 give " (ABC, 123)"; if all three are empty, nothing
    ''' is added.
    ''' </summary>
    Private Sub set제목()
        '거래처명, 긴급전화번호, 전화번호 보여주기
        Dim STR_거래처 As String = ""
        STR_거래처 = Trim(m_전표.거래처명)
        If Trim(m_전표.긴급전화) <> "" Then
            If STR_거래처 <> "" Then
                STR_거래처 = STR_거래처 & ", "
            End If
            STR_거래처 = STR_거래처 & m_전표.긴급전화
        End If
        If Trim(m_전표.전화) <> "" Then
            If STR_거래처 <> "" Then
                STR_거래처 = STR_거래처 & ", "
            End If
            STR_거래처 = STR_거래처 & m_전표.전화
        End If
        If Trim(STR_거래처) <> "" Then
            STR_거래처 = " (" & STR_거래처 & ")"
        End If

        Dim strTitle As String = cls공통.getScrId(ScreenId) & "-" & cls전표.get전표종류명(m_str전표종류) & " [" & m_str작업종류 & "]"

        Me.Text = strTitle & STR_거래처

        cls공통.set윈도우제목(Me, Me.Text)
    End Sub

    ''' <summary>
    ''' Applies the user's screen permissions on top of the buttons' current state. Both save
    ''' buttons are disabled, then each is restored to its earlier state only if the matching
    ''' permission exists, so a button that was already disabled never becomes enabled here. If the
    ''' permission record cannot be read, both stay disabled; a deny permission throws.
    ''' </summary>
    Private Sub setAuthority()
        Dim bEnabledBtn저장후계속 As Boolean = Me.btn저장후계속.Enabled
        Dim bEnabledBtn저장후닫기 As Boolean = Me.btn저장후닫기.Enabled

        setToolTips()

        Me.btn저장후계속.Enabled = False
        Me.btn저장후닫기.Enabled = False

        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드() = True Then
                If .have거부권한() = True Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                If .have추가권한() = True Then
                    Me.btn저장후계속.Enabled = bEnabledBtn저장후계속
                End If
                If .have수정권한() = True Then
                    Me.btn저장후닫기.Enabled = bEnabledBtn저장후닫기
                End If
                If .have조회권한() = True Then
                End If
                If .have모든권한() = True Then
                    Me.btn저장후계속.Enabled = bEnabledBtn저장후계속
                    Me.btn저장후닫기.Enabled = bEnabledBtn저장후닫기
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Sets the toolbar items from the mode and the voucher type. 수정전전표 is on only in edit or view
    ''' mode with a nonzero previous voucher number, and 명세서 and 계산서 stay off in every case shown.
    ''' Save-and-print is on for a 견적서, and view mode turns off both save tools.
    ''' </summary>
    Private Sub setToolStatus()

        Dim bEnabled수정전전표 As Boolean
        Dim bEnabled명세서 As Boolean
        Dim bEnabled계산서 As Boolean
        Dim bEnabledBtn저장후명세서출력 As Boolean
        Dim bEnabled저장후닫기 As Boolean

        bEnabled수정전전표 = False
        bEnabled명세서 = False
        bEnabled계산서 = False
        bEnabledBtn저장후명세서출력 = False
        bEnabled저장후닫기 = True

        Select Case m_str작업종류
            Case DatabaseManager.cls작업종류.수정, DatabaseManager.cls작업종류.조회
                If m_전표.이전전표번호 <> 0 Then
                    bEnabled수정전전표 = True
                End If

                Select Case m_전표.전표종류
                    Case cls전표종류.견적서
                        bEnabled명세서 = False
                        bEnabled계산서 = False
                    Case Else

                End Select

            Case Else
        End Select


        Select Case m_전표.전표종류
            Case cls전표종류.견적서
                bEnabledBtn저장후명세서출력 = True
        End Select


        If m_str작업종류 = DatabaseManager.cls작업종류.조회 Then
            bEnabledBtn저장후명세서출력 = False
            bEnabled저장후닫기 = False
        End If

        ToolbarsManager.Tools("수정전전표").SharedProps.Enabled = bEnabled수정전전표

        ToolbarsManager.Tools("명세서").SharedProps.Enabled = bEnabled명세서
        ToolbarsManager.Tools("계산서").SharedProps.Enabled = bEnabled계산서
        ToolbarsManager.Tools("저장후명세서출력").SharedProps.Enabled = bEnabledBtn저장후명세서출력
        ToolbarsManager.Tools("저장후닫기").SharedProps.Enabled = bEnabled저장후닫기

    End Sub

    ''' <summary>
    ''' Looks up the customer's rep in the customer master, shows it, and remembers it in m_str고객담당자
    ''' for the fallback in setDialogItems. An empty code clears both; a failed read leaves the
    ''' earlier values in place.
    ''' </summary>
    Private Sub set고객담당자(str거래처코드 As String)
        If str거래처코드 = "" Then
            m_str고객담당자 = ""
            cb영업담당자.Text = ""
        Else

            Dim cls As New cls거래처마스터(ScreenId)
            With cls

                .거래처코드 = str거래처코드

                If .read레코드() = True Then
                    m_str고객담당자 = .고객담당자
                    cb영업담당자.Text = .고객담당자
                End If

            End With

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Entry point for preparing the form. Returns False on any failed step or caught exception,
    ''' and caught exceptions, including the one assign신규전표번호 throws, are shown through disErrMsg.
    ''' </summary>
    Public Function initForms() As Boolean

        Dim n As Double = 0

        Try

            If initFirst() = False Then Return False
            If Me.initDialogItems = False Then Return False

            setToolStatus()
            Me.btn저장후계속.Enabled = False
            Me.btn저장후닫기.Enabled = False
            m_전표.전표종류 = m_str전표종류
            전표종류별_환경설정(False)

            '2016.08.16 견적서관련처리

            Select Case m_str작업종류
                Case DatabaseManager.cls작업종류.추가
                    ' The date must be set before assign신규전표번호, which draws the number for that
                    ' date.
                    m_전표.거래일자 = g_작업환경.작업일자
                    assign신규전표번호()
                    Me.btn저장후계속.Enabled = True
                    Me.btn저장후닫기.Enabled = True
                    ToolbarsManager.Tools("수정전전표").SharedProps.Enabled = False


                    ' If the grid already holds rows at this point, the totals and the rep are set
                    ' up from them, and save-and-continue is turned off so that only
                    ' save-and-close remains.
                    If spread매입매출장.ActiveSheet.RowCount > 0 Then
                        calcSpread()

                        '고객담당자
                        set고객담당자(m_str거래처코드)
                        Me.btn저장후계속.Enabled = False
                        ' Only the AS교체 kind also prefills 비고.
                        If m_str전표종류2 = cls전표종류.AS교체 Then
                            Me.ed비고.Text = "A/S교체"
                        End If

                    End If

                Case DatabaseManager.cls작업종류.수정
                    m_전표.거래일자 = m_거래일자
                    m_전표.전표번호 = m_전표번호

                    If setDialogItems() = False Then
                        Return False
                    Else

                        With spread매입매출장
                            If cls매입매출장.loadSpread매입매출장2120(spread매입매출장, _
                                strFieldArray, 22, m_전표.거래일자, m_전표.전표번호, m_전표.전표종류, m_전표.창고번호, n, m_전표.부가세율) = False Then
                                Return False
                            End If
                        End With

                    End If

                    ' Order matters here. The loaded voucher is copied to m_이전전표 before
                    ' assign신규전표번호 overwrites m_전표.전표번호, so the old number is still available when
                    ' the bank and card detail rows are copied to the new number. With both
                    ' single-account and single-card options on, the number is kept and the copies
                    ' are skipped.
                    m_전표.copyTo(m_이전전표)
                    m_전표.assign이전거래일자(m_이전전표)
                    assign신규전표번호()
                    If g_작업환경.b단일계좌사용 = False Then
                        If cls은행계좌내역.copy계좌내역레코드(m_전표.거래일자, m_이전전표.전표번호, m_전표.전표번호) = False Then
                            Return False
                        End If
                    End If

                    If g_작업환경.b단일카드사용 = False Then
                        If cls카드내역.copy카드내역레코드(m_전표.거래일자, m_이전전표.전표번호, m_전표.전표번호) = False Then
                            Return False
                        End If
                    End If

                    Me.btn저장후닫기.Enabled = True
                    ' Row 0 seeds m_매입매출장 for display품명 before calcSpread recomputes the totals.
                    getValueRowSpread매입매출장(0)
                    display품명()
                    calcSpread()

                Case DatabaseManager.cls작업종류.조회

                    m_전표.거래일자 = m_거래일자
                    m_전표.전표번호 = m_전표번호

                    If setDialogItems() = False Then
                        Return False
                    Else
                        With Me.spread매입매출장
                            If cls매입매출장.loadSpread매입매출장2120(spread매입매출장, _
                                strFieldArray, 22, m_전표.거래일자, m_전표.전표번호, m_전표.전표종류, m_전표.창고번호, n, m_전표.부가세율) = False Then
                                Return False
                            End If
                        End With
                    End If

                    ' View mode locks the key header fields and the notes; the grid and the
                    ' remaining fields are not locked here.
                    Me.ucb전표종류.Enabled = False

                    Me.dt거래일자.Enabled = False

                    Me.cb거래처코드.Enabled = False

                    Me.ed비고.[ReadOnly] = True
                    Me.ed내부전달사항.[ReadOnly] = True

                    getValueRowSpread매입매출장(0)
                    display품명()
                    calcSpread()

                ' Any other mode is rejected.
                Case Else
                    MsgBox("작업종류가 지정되지 않았습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                    Return False
            End Select

            Return True

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try

    End Function

End Class
