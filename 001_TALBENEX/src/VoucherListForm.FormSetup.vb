' Runs the voucher list screen's setup and hand-off work. initForms calls initFirst, which sets
' the title, restores window bounds and the tooltip choice, gates toolbar tools by the user's
' permission record, applies tooltips and colours, and fills the sales-staff combo; it then
' initializes the spread and dialog items. setValueDialogItems copies one cls전표 into the detail
' fields and re-derives the discard and prior-voucher tool states. process수정 checks its guards,
' then calls process전표, which picks an entry form by voucher type and passes it the date, number
' and task. m_전표, m_사용권한 and the ToolbarsManager tool states are shared across these methods, and
' setConfig writes back the bounds and tooltip keys that getConfig reads.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.VisualBasic
Partial Public Class VoucherListForm
    Inherits System.Windows.Forms.Form

#Region "화면 초기화"
    '툴팁 설정
    Private Sub setToolTips()
        '전표리스트에 마우스를 위치시 마우스 우측버튼 클릭에 대한 설명이 표시됨
        Me.ToolTip1.Active = Me.chkToolTip.Checked
        ' The form's ToolTip1 and the toolbar's tooltips both follow the one chkToolTip checkbox,
        ' so clearing it silences both groups together.
        Me.ToolbarsManager.ShowToolTips = Me.chkToolTip.Checked
        With Me.ToolbarsManager
            ' Some tool texts come from shared clsToolTip constants and the rest are literals
            ' here. Each tool is looked up by its Korean key, so the keys must match the names
            ' defined in ToolbarsManager.
            .Tools("신규").SharedProps.ToolTipText = clsToolTip.MSG_전표추가
            .Tools("수정").SharedProps.ToolTipText = "선택한 전표를 수정합니다."
            .Tools("폐기").SharedProps.ToolTipText = "선택한 전표를 폐기합니다." & vbCrLf & "폐기된 전표를 복구할 수 없습니다."
            .Tools("조회").SharedProps.ToolTipText = "선택한 전표를 조회합니다."
            .Tools("명세서").SharedProps.ToolTipText = "거래명세서를 인쇄합니다."
            .Tools("계산서").SharedProps.ToolTipText = "세금계산서를 발행합니다."
            .Tools("일마감").SharedProps.ToolTipText = clsToolTip.MSG_일마감
            .Tools("엑셀파일로저장").SharedProps.ToolTipText = "전표리스트를 엑셀파일로 저장합니다."
            .Tools("수정전전표").SharedProps.ToolTipText = "전표를 수정하기 이전의 전표를 조회합니다."
            .Tools("닫기").SharedProps.ToolTipText = clsToolTip.MSG_닫기
        End With

        With Me.ToolTip1
            ' States that the trade date only seeds new vouchers and is separate from the start
            ' and end dates used for searching.
            .SetToolTip(Me.dt거래일자, "신규 전표 입력시 사용될 거래일자입니다." & vbCrLf & _
                        "거래일자는 검색할 기간의 시작일자와 종료일자와는 관련이 없으며" & vbCrLf & _
                        "전표를 신규로 입력하면 거래일자로 등록됩니다.")
            .SetToolTip(Me.dt시작일자, clsToolTip.MSG_내역_시작일자)
            .SetToolTip(Me.dt종료일자, clsToolTip.MSG_내역_종료일자)
            .SetToolTip(Me.sed검색어, clsToolTip.MSG_검색어)
            .SetToolTip(Me.btn검색, clsToolTip.MSG_검색)
            .SetToolTip(Me.chk고급검색, "기타 고급검색 항목을 표시합니다.")
            .SetToolTip(Me.spread전표리스트, "전표리스트입니다." & vbCrLf & "마우스 우측버튼을 클릭하면 팝업메뉴가 표시됩니다.")
            .SetToolTip(Me.schk등록일자, "검색기간이 등록일자에 적용됩니다." & vbCrLf & "즉, 검색기간내에 등록된 전표를 검색합니다.")
            .SetToolTip(Me.schk수정일자, "검색기간이 수정일자에 적용됩니다." & vbCrLf & "즉, 검색기간내에 수정된 전표를 검색합니다.")
            .SetToolTip(Me.chk세액, "스프레드의 세액 열을 표시합니다.")
            .SetToolTip(Me.chk운반비, "스프레드의 운반비 열을 표시합니다.")
            .SetToolTip(Me.chk매출손익, "스프레드의 매출손익 열을 표시합니다.")
            .SetToolTip(Me.chk타사업장전표번호, "스프레드의 복수사업장전표번호 열을 표시합니다.")
        End With
    End Sub

    ''' <summary>
    ''' Switches only the seven voucher-action tools. 엑셀파일로저장, 명세서2, 수정전전표 and 닫기 are left as they
    ''' are.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With Me.ToolbarsManager
            .Tools("신규").SharedProps.Enabled = bVal
            .Tools("수정").SharedProps.Enabled = bVal
            .Tools("폐기").SharedProps.Enabled = bVal
            .Tools("조회").SharedProps.Enabled = bVal
            .Tools("명세서").SharedProps.Enabled = bVal
            .Tools("계산서").SharedProps.Enabled = bVal
            .Tools("일마감").SharedProps.Enabled = bVal
        End With
    End Sub

    ''' <summary>
    ''' Starts from all seven action tools disabled, then enables each one the permission record
    ''' grants. Because initFirst does not catch, any exception thrown here leaves initForms.
    ''' </summary>
    Private Sub setAuthority()
        enableAllButton(False)
        With m_사용권한
            .화면번호 = cls공통.getScrId(Me.SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드 Then
                ' Deny is checked before any grant, so a user with a deny flag gets the exception
                ' even if other rights are set.
                If .have거부권한 Then Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                If .have추가권한 Then Me.ToolbarsManager.Tools("신규").SharedProps.Enabled = True
                If .have수정권한 Then Me.ToolbarsManager.Tools("수정").SharedProps.Enabled = True
                If .have폐기권한 Then Me.ToolbarsManager.Tools("폐기").SharedProps.Enabled = True
                If .have조회권한 Then Me.ToolbarsManager.Tools("조회").SharedProps.Enabled = True
                If .have인쇄권한 Then
                    Me.ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    Me.ToolbarsManager.Tools("명세서").SharedProps.Enabled = True
                    ' 명세서2 and the Excel tool are not reset by enableAllButton, so only the print
                    ' right turns them on here. 모든권한 does not turn them on.
                    Me.ToolbarsManager.Tools("명세서2").SharedProps.Enabled = True
                    Me.ToolbarsManager.Tools("계산서").SharedProps.Enabled = True
                End If
                If .have마감작업 Then Me.ToolbarsManager.Tools("일마감").SharedProps.Enabled = True
                ' The all-rights flag re-enables the seven action tools regardless of the
                ' individual flags above.
                If .have모든권한 Then enableAllButton(True)
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub

    Private Sub getConfig()
        ' Each bound is read as a string under a folder-scoped key and passed through checknull
        ' with "N" before it is stored as an Integer.
        Dim l_left As Integer = cls공통.checknull(cls환경설정.getConfigString폴더별("2100-Left", ""), "N")
        Dim l_top As Integer = cls공통.checknull(cls환경설정.getConfigString폴더별("2100-Top", ""), "N")
        Dim l_width As Integer = cls공통.checknull(cls환경설정.getConfigString폴더별("2100-Width", ""), "N")
        Dim l_height As Integer = cls공통.checknull(cls환경설정.getConfigString폴더별("2100-Height", ""), "N")

        ' Keeps the window reachable. Left outside 0..1000 or Top outside 0..740 falls back to 0,
        ' so a saved Left of -8 becomes 0.
        If l_left < 0 Or l_left > 1000 Then l_left = 0
        If l_top < 0 Or l_top > 740 Then l_top = 0
        ' If either size is under 200, both are reset together. For example, width 150 with height
        ' 500 gives 990×680.
        If l_width < 200 Or l_height < 200 Then
            l_width = 990
            l_height = 680
        End If
        Me.Left = l_left
        Me.Top = l_top
        Me.Width = l_width
        Me.Height = l_height

        ' An empty stored value keeps the checkbox's designer state. A stored value is assigned to
        ' Checked through VB's implicit string-to-Boolean conversion.
        Dim strVal As String = cls환경설정.getConfigString폴더별("2100-툴팁표시", "")
        If strVal = "" Then strVal = Me.chkToolTip.Checked
        Me.chkToolTip.Checked = strVal
    End Sub

    Private Sub setConfig()
        ' Bounds are saved only in the Normal state, so a minimized or maximized window keeps the
        ' last normal bounds for the next getConfig.
        If Me.WindowState = FormWindowState.Normal Then
            cls환경설정.setConfigString폴더별("2100-Left", Me.Left, "")
            cls환경설정.setConfigString폴더별("2100-Top", Me.Top, "")
            cls환경설정.setConfigString폴더별("2100-Width", Me.Width, "")
            cls환경설정.setConfigString폴더별("2100-Height", Me.Height, "")
        End If
        ' Column visibility flags use plain keys under the "2100" folder, unlike the "2100-"
        ' prefixed keys with an empty folder used for bounds and tooltips.
        cls환경설정.setConfigString폴더별("세액표시", Me.chk세액.Checked, "2100")
        cls환경설정.setConfigString폴더별("운반비표시", Me.chk운반비.Checked, "2100")
        cls환경설정.setConfigString폴더별("매출손익표시", Me.chk매출손익.Checked, "2100")
        cls환경설정.setConfigString폴더별("2100-툴팁표시", chkToolTip.Checked, "")
    End Sub

    Private Sub set배경색상()
        Me.BackColor = g_작업환경.윈도우_배경색상
        Me.pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        Me.pnl고급검색.BackColor = g_작업환경.검색조건_배경색상
    End Sub

    Private Sub initFirst()
        m_frmMe = Me
        Dim cboSales As ComboBox
        Call cls공통.set윈도우제목(Me, Me.SCR_ID)
        Call getConfig()
        ' Config runs before the permission check, so bounds are applied even when setAuthority
        ' throws. In that case tooltips, colours, the staff list and the rest of initForms do not
        ' run.
        Call setAuthority()
        Call setToolTips()
        Call set배경색상()

        ' The leading empty item gives a blank choice ahead of the staff names that load직원목록
        ' appends.
        Me.cb영업담당자.Items.Clear()
        Me.cb영업담당자.Items.Add("")
        cboSales = Me.cb영업담당자
        Call cls직원마스터.load직원목록(Me.SCR_ID, cboSales)
        Me.cb영업담당자 = cboSales

        ' The e-document setting is mirrored into a hidden checkbox and decides whether the
        ' status-receive button shows.
        Me.chkEB사용.Checked = g_작업환경.세금계산서_bEB사용여부
        Me.btn전자문서상태수신.Visible = g_작업환경.세금계산서_bEB사용여부
        Me.chkEB사용.Visible = False
    End Sub

    Public Function initForms() As Boolean
        ' Returns True whenever it completes. Failures surface as exceptions from the calls below,
        ' not as False.
        initForms = True
        Call initFirst()
        Call initspread전표리스트()
        Call initDialogItems()
    End Function

#End Region

#Region "value-item"
    ''' <summary>
    ''' Fills the detail panel from one voucher and resets the tool and menu states that depend on
    ''' it. Combined fields use "=" joined parts, such as name=code for the customer.
    ''' </summary>
    Public Sub setValueDialogItems(ByVal 전표 As cls전표)
        Me.ed전표번호.Text = 전표.전표번호
        Me.ucb전표종류.Text = 전표.전표종류명
        Me.ucb전표종류.Value = 전표.전표종류
        Me.cb거래처.Text = 전표.거래처명 + "=" + 전표.거래처코드
        Me.ed계정과목.Text = 전표.계정명
        Me.ed적요.Text = 전표.적요
        Me.ed비고.Text = 전표.비고
        Me.ed전달사항.Text = 전표.내부전달사항
        Me.ed고객담당자.Text = 전표.고객담당자

        Me.ed공급가액.Text = cls작업환경.format_internal(전표.공급가액)
        Me.ed부가세.Text = cls작업환경.format_internal(전표.부가세)
        Me.ed부가세율.Text = cls작업환경.format_internal(전표.부가세율)
        Me.ed합계금액.Text = cls작업환경.format_internal(전표.합계금액)
        ' The freight-burden text shows only when freight is nonzero. With freight 0 it is cleared
        ' even if a burden code is stored.
        If 전표.운반비 <> 0 Then
            Me.ed운반비부담.Text = cls운반비부담.get명칭and코드(전표.운반비부담)
        Else
            Me.ed운반비부담.Text = ""
        End If
        Me.ed운반비.Text = cls작업환경.format_internal(전표.운반비)

        Me.ed외상금액.Text = cls작업환경.format_internal(전표.외상금액)
        Me.ed현금금액.Text = cls작업환경.format_internal(전표.현금금액)
        Me.ed은행금액.Text = cls작업환경.format_internal(전표.은행금액)
        ' The account appears only when it is non-empty and the bank amount is nonzero.
        If 전표.계좌번호 <> "" And 전표.은행금액 <> 0 Then
            Me.ed계좌번호.Text = 전표.은행명 & "=" & 전표.계좌번호 & "=" & 전표.계좌명
        Else
            Me.ed계좌번호.Text = ""
        End If
        ' For bank transfers the bank-amount field is relabelled as the withdrawal account.
        If 전표.전표종류 = cls전표종류.계좌이체 Then Me.llb은행금액.Text = "출금계좌" Else Me.llb은행금액.Text = "은행금액"
        Me.ed카드금액.Text = cls작업환경.format_internal(전표.카드금액)
        ' Both radios are cleared first, so neither stays checked unless the card block below
        ' qualifies.
        Me.rb거래.Checked = False
        Me.rb입출.Checked = False
        Select Case 전표.전표종류
            Case cls전표종류.계좌이체
                Me.ed카드번호.Text = ""
                Me.ed카드수수료.Text = ""
                Me.ed카드수수료율.Text = ""
            Case Else
                ' A sale-type card needs a number and a nonzero amount. A deposit/withdrawal-type
                ' card needs only a number, so type 입출금 with a card number and amount 0 still
                ' shows and checks rb입출.
                If (전표.카드거래종류 = cls카드거래종류.거래 And 전표.카드번호 <> "" And 전표.카드금액 <> 0) _
                Or (전표.카드거래종류 = cls카드거래종류.입출금 And 전표.카드번호 <> "") Then
                    Me.ed카드번호.Text = 전표.카드구분 & "=" & 전표.카드번호 & "=" & 전표.카드명 & "=" & 전표.카드은행명
                    If 전표.카드거래종류 = cls카드거래종류.거래 Then
                        Me.rb거래.Checked = True
                    Else
                        Me.rb입출.Checked = True
                    End If
                    Me.ed카드수수료.Text = cls작업환경.format_internal(전표.카드수수료)
                    Me.ed카드수수료율.Text = 전표.카드수수료율
                Else
                    Me.ed카드번호.Text = ""
                    Me.ed카드수수료.Text = ""
                    Me.ed카드수수료율.Text = ""
                End If
        End Select
        Me.ed어음금액.Text = cls작업환경.format_internal(전표.어음금액)
        ' Bank transfers reuse the note fields as the deposit account (카드은행명=어음번호=카드계좌명). The
        ' amount shows 은행금액, overwriting the 어음금액 just written.
        If 전표.전표종류 = cls전표종류.계좌이체 Then
            Me.llb어음금액.Text = "입금계좌"
            Me.ed어음번호.Text = 전표.카드은행명 & "=" & 전표.어음번호 & "=" & 전표.카드계좌명
            Me.ed어음금액.Text = cls작업환경.format_internal(전표.은행금액)
        Else
            Me.llb어음금액.Text = "어음금액"
            Me.ed어음번호.Text = 전표.어음번호
        End If

        ' Prior-voucher actions start disabled and turn on only when the voucher records a nonzero
        ' previous number.
        Me.pm수정전전표조회.Enabled = False
        Me.ToolbarsManager.Tools("수정전전표").SharedProps.Enabled = False
        If 전표.이전전표번호 <> 0 Then
            Me.pm수정전전표조회.Enabled = True
            Me.ToolbarsManager.Tools("수정전전표").SharedProps.Enabled = True
        End If

        Me.pm전표폐기.Enabled = True
        ' Discard is re-derived from permission on every call, because the previous voucher shown
        ' may have disabled it. A voucher already discarded then turns it off again.
        If m_사용권한.have폐기권한 Or m_사용권한.have모든권한 Then Me.ToolbarsManager.Tools("폐기").SharedProps.Enabled = True Else Me.ToolbarsManager.Tools("폐기").SharedProps.Enabled = False
        Me.chk폐기여부.Checked = False
        If 전표.폐기여부 = "Y" Then
            Me.pm전표폐기.Enabled = False
            Me.ToolbarsManager.Tools("폐기").SharedProps.Enabled = False
            Me.chk폐기여부.Checked = True
        End If

        ' The attribute view is refreshed only when Dialog2101 exists and is currently shown.
        If Dialog.Dialog2101 IsNot Nothing Then
            If Dialog.Dialog2101.Visible Then
                Me.process속성조회()
            End If
        End If

        Dim d As Double
        ' The case is chosen from m_전표.전표종류, while the figures come from the 전표 argument.
        Select Case m_전표.전표종류
            Case cls전표종류.매출, cls전표종류.AS선출고
                ' Margin is supply minus cost. For example, 1,000,000 − 800,000 gives 200,000, a
                ' ratio of "(20.00%)", and red text.
                d = 전표.공급가액 - 전표.매출원가
                Me.ed매출손익.Text = cls작업환경.format_internal(d)
                ' A zero supply amount blanks the ratio instead of dividing by zero.
                If 전표.공급가액 <> 0 Then
                    Me.lb매출손익비율.Text = "(" & Format(d / 전표.공급가액 * 100, "#,##0.00") & "%)"
                Else
                    Me.lb매출손익비율.Text = ""
                End If
                If d > 0 Then
                    Me.ed매출손익.ForeColor = Color.Red
                ElseIf d < 0 Then
                    Me.ed매출손익.ForeColor = Color.Blue
                Else
                    Me.ed매출손익.ForeColor = Me.ForeColor
                End If
            Case Else
                Me.ed매출손익.Text = ""
                Me.lb매출손익비율.Text = ""
        End Select

        Me.lb사업자번호.Text = 전표.사업자번호
        Me.ed전화번호.Text = 전표.전화
        ' An emergency number, when present, is appended after a comma in the same phone field.
        If 전표.긴급전화 <> "" Then
            Me.ed전화번호.Text &= "," & 전표.긴급전화
        End If
        Me.lb팩스번호.Text = 전표.팩스
        Me.lb대표자.Text = 전표.대표자
        Me.lb담당자.Text = 전표.담당자
        Me.lb이메일.Text = 전표.이메일
    End Sub
#End Region


#Region "process"

    ''' <summary>
    ''' Records the type as the last one used and posts a status line. It then creates a fresh entry
    ''' form for the type, hands it the date, number, task and caller id, and keeps it in that
    ''' type's m_dlg*_last field. A type matching no case opens nothing.
    ''' </summary>
    Private Sub process전표(ByVal str전표종류 As String, ByVal str작업종류 As String)
        Dim l_dlg2110 As VoucherEntryForm
        Dim l_dlg2115 As BankTransferForm
        Dim l_dlg2120 As PurchaseSalesVoucherForm2
        Dim l_dlg2130 As TransferVoucherForm
        Dim l_dlg2140 As InterBranchEntryForm

        Call cls환경설정.set최종작업전표종류(str전표종류)
        Call cls작업상태.update작업상태(Me.SCR_ID, "[" & str전표종류 & "]전표 " & str작업종류)

        Select Case str전표종류
            Case cls전표종류.입금, cls전표종류.출금
                l_dlg2110 = New VoucherEntryForm
                l_dlg2110.Text = "2110-입출금거래 " & str작업종류
                Select Case str작업종류
                    ' Adding uses the list's trade date and number 0. Any other task takes both
                    ' from m_전표, so a voucher must already be loaded.
                    Case DatabaseManager.cls작업종류.추가
                        l_dlg2110.m_거래일자 = Me.dt거래일자.Value.Date
                        l_dlg2110.m_전표번호 = 0
                    Case Else
                        l_dlg2110.m_거래일자 = m_전표.거래일자
                        l_dlg2110.m_전표번호 = m_전표.전표번호
                End Select
                l_dlg2110.m_str전표종류 = str전표종류
                l_dlg2110.m_str작업종류 = str작업종류
                l_dlg2110.m_strCallerID = cls공통.getScrId(Me.SCR_ID)
                If l_dlg2110.Visible = False Then
                    l_dlg2110.Show()
                Else
                    l_dlg2110.BringToFront()
                    l_dlg2110.initForms()
                    l_dlg2110.Focus()
                End If
                l_dlg2110.Activate()
                m_dlg2110_last = l_dlg2110

            Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고 _
            , cls전표종류.데모수탁, cls전표종류.데모위탁 _
            , cls전표종류.판매수탁, cls전표종류.판매위탁 _
            , cls전표종류.재고조정, cls전표종류.재고이동 _
            , cls전표종류.자체소모, cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체, cls전표종류.정상품전환
                ' Centres the form horizontally and aligns its bottom with the list's bottom. With
                ' Left 100, Width 990 and a dialog width of 800, Left becomes 195.
                l_dlg2120 = New PurchaseSalesVoucherForm2
                With l_dlg2120
                    .Left = CInt(Me.Left + (Me.Width - .Width) / 2)
                    .Top = Me.Top + (Me.Height - .Height)
                End With
                l_dlg2120.Text = "2120-매입/매출전표 " & str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        l_dlg2120.m_거래일자 = Me.dt거래일자.Value.Date
                        l_dlg2120.m_전표번호 = 0
                    Case Else
                        l_dlg2120.m_거래일자 = m_전표.거래일자
                        l_dlg2120.m_전표번호 = m_전표.전표번호
                End Select
                l_dlg2120.m_str전표종류 = str전표종류
                l_dlg2120.m_str작업종류 = str작업종류
                l_dlg2120.m_strCallerID = cls공통.getScrId(Me.SCR_ID)
                If l_dlg2120.Visible = False Then
                    l_dlg2120.Show()
                Else
                    l_dlg2120.BringToFront()
                    l_dlg2120.initForms()
                    l_dlg2120.Focus()
                End If
                l_dlg2120.Activate()
                m_dlg2120_last = l_dlg2120

            ' Inter-branch receipts and issues share one form, set up in the same way as the
            ' purchase/sales branch.
            Case cls전표종류.사업장입고, cls전표종류.사업장출고
                l_dlg2140 = New InterBranchEntryForm
                With l_dlg2140
                    .Left = CInt(Me.Left + (Me.Width - .Width) / 2)
                    .Top = Me.Top + (Me.Height - .Height)
                End With
                l_dlg2140.Text = "2140-사업장간 입고/출고 " & str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        l_dlg2140.m_거래일자 = Me.dt거래일자.Value.Date
                        l_dlg2140.m_전표번호 = 0
                    Case Else
                        l_dlg2140.m_거래일자 = m_전표.거래일자
                        l_dlg2140.m_전표번호 = m_전표.전표번호
                End Select
                l_dlg2140.m_str전표종류 = str전표종류
                l_dlg2140.m_str작업종류 = str작업종류
                l_dlg2140.m_strCallerID = cls공통.getScrId(Me.SCR_ID)
                If l_dlg2140.Visible = False Then
                    l_dlg2140.Show()
                Else
                    l_dlg2140.BringToFront()
                    l_dlg2140.initForms()
                    l_dlg2140.Focus()
                End If
                l_dlg2140.Activate()
                m_dlg2140_last = l_dlg2140

            ' Transfer vouchers follow the same positioning and argument pattern.
            Case cls전표종류.대체
                l_dlg2130 = New TransferVoucherForm
                With l_dlg2130
                    .Left = CInt(Me.Left + (Me.Width - .Width) / 2)
                    .Top = Me.Top + (Me.Height - .Height)
                End With
                l_dlg2130.Text = "2130-대체전표 " & str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        l_dlg2130.m_거래일자 = Me.dt거래일자.Value.Date
                        l_dlg2130.m_전표번호 = 0
                    Case Else
                        l_dlg2130.m_거래일자 = m_전표.거래일자
                        l_dlg2130.m_전표번호 = m_전표.전표번호
                End Select
                l_dlg2130.m_str전표종류 = str전표종류
                l_dlg2130.m_str작업종류 = str작업종류
                l_dlg2130.m_strCallerID = cls공통.getScrId(Me.SCR_ID)
                If l_dlg2130.Visible = False Then
                    l_dlg2130.Show()
                Else
                    l_dlg2130.BringToFront()
                    l_dlg2130.initForms()
                    l_dlg2130.Focus()
                End If
                l_dlg2130.Activate()
                m_dlg2130_last = l_dlg2130
            ' Bank transfers get their own form, which is why setValueDialogItems relabels the
            ' bank and note fields for this type.
            Case cls전표종류.계좌이체
                l_dlg2115 = New BankTransferForm
                With l_dlg2115
                    .Left = CInt(Me.Left + (Me.Width - .Width) / 2)
                    .Top = Me.Top + (Me.Height - .Height)
                End With
                l_dlg2115.Text = "2115-입출금전표 " & str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        l_dlg2115.m_거래일자 = Me.dt거래일자.Value.Date
                        l_dlg2115.m_전표번호 = 0
                    Case Else
                        l_dlg2115.m_거래일자 = m_전표.거래일자
                        l_dlg2115.m_전표번호 = m_전표.전표번호
                End Select
                l_dlg2115.m_str전표종류 = str전표종류
                l_dlg2115.m_str작업종류 = str작업종류
                l_dlg2115.m_strCallerID = cls공통.getScrId(Me.SCR_ID)
                If l_dlg2115.Visible = False Then
                    l_dlg2115.Show()
                Else
                    l_dlg2115.BringToFront()
                    l_dlg2115.initForms()
                    l_dlg2115.Focus()
                End If
                l_dlg2115.Activate()
                m_dlg2115_last = l_dlg2115


        End Select
    End Sub

    ''' <summary>
    ''' Edit is refused when the tool is disabled, the list is empty, the voucher is discarded, or
    ''' it is a card-settlement deposit. Errors from opening the form are reported through
    ''' disErrMsg.
    ''' </summary>
    Private Sub process수정()
        Try
            If ToolbarsManager.Tools("수정").SharedProps.Enabled = False Then Exit Sub
            If Me.spread전표리스트.ActiveSheet.RowCount <= 0 Then Exit Sub

            If m_전표.폐기여부 = "Y" Then
                MsgBox("폐기된 자료입니다.", MsgBoxStyle.Information)
                Exit Sub
            End If

            '카드매출정산의 경우 카드매출대급입금 전표는 수정불가
            If m_전표.전표종류 = cls전표종류.입금 And m_전표.카드거래종류 = cls카드거래종류.입출금 Then
                MsgBox("카드매출대금 입금전표는 직접 수정이 불가합니다." & vbCrLf & vbCrLf & _
                       "이 전표를 수정하려면 [2030-카드매출일괄입금]을 사용하시기 바랍니다." _
                       , MsgBoxStyle.Exclamation, "알림 메시지")
                ' Focus moves to the product list after the notice, so the user returns to the
                ' grid.
                Me.spread상품리스트.Focus()
                Exit Sub
            End If

            ' The loaded voucher's own type decides which entry form opens for editing.
            Call process전표(m_전표.전표종류, DatabaseManager.cls작업종류.수정)
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#End Region

End Class
