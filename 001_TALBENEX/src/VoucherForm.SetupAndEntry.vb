' Sets up the voucher list screen, shows the selected voucher's details, and opens the matching
' entry dialog for adding or editing a voucher. initForms runs initFirst first, which restores the
' saved window bounds and tooltip check box, then sets toolbar permissions, tooltips and colors,
' before the spread and dialog items are initialised. The permission flags loaded into m_사용권한 by
' setAuthority are read again by setValueDialogItems each time a voucher is shown. process수정
' checks the 수정 tool's enabled state and the current m_전표, then hands the voucher kind to
' process전표, which picks one of five entry dialogs and passes it the trade date and voucher
' number.
Imports TALBENEX.DatabaseManager


Partial Public Class VoucherForm
    Inherits System.Windows.Forms.Form

#Region " 화면 초기화 "

    ''' <summary>
    ''' Both tooltip systems are switched on or off from chkToolTip, so this has to run after
    ''' getConfig has restored that check box from the saved settings.
    ''' </summary>
    Private Sub setToolTips()

        ToolTip1.Active = chkToolTip.Checked
        MainToolbarsManager.ShowToolTips = chkToolTip.Checked

        MainToolbarsManager.Tools.Item("신규").SharedProps.ToolTipText = clsToolTip.MSG_전표추가
        MainToolbarsManager.Tools.Item("수정").SharedProps.ToolTipText = "선택한 전표를 수정합니다."
        MainToolbarsManager.Tools.Item("폐기").SharedProps.ToolTipText = "선택한 전표를 폐기합니다." & vbCrLf & "폐기된 전표를 복구할 수 없습니다."
        MainToolbarsManager.Tools.Item("조회").SharedProps.ToolTipText = "선택한 전표를 조회합니다."
        MainToolbarsManager.Tools.Item("명세서").SharedProps.ToolTipText = "거래명세서를 인쇄합니다."
        MainToolbarsManager.Tools.Item("계산서").SharedProps.ToolTipText = "세금계산서를 발행합니다."
        MainToolbarsManager.Tools.Item("일마감").SharedProps.ToolTipText = clsToolTip.MSG_일마감
        MainToolbarsManager.Tools.Item("엑셀파일로저장").SharedProps.ToolTipText = "전표리스트를 엑셀파일로 저장합니다."
        MainToolbarsManager.Tools.Item("수정전전표").SharedProps.ToolTipText = "전표를 수정하기 이전의 전표를 조회합니다."
        MainToolbarsManager.Tools.Item("닫기").SharedProps.ToolTipText = clsToolTip.MSG_닫기

        ToolTip1.SetToolTip(dt거래일자, "신규 전표 입력시 사용될 거래일자입니다." & vbCrLf &
                            "거래일자는 검색할 기간의 시작일자와 종료일자와는 관련이 없으며" & vbCrLf &
                            "전표를 신규로 입력하면 거래일자로 등록됩니다.")
        ToolTip1.SetToolTip(dt시작일자, clsToolTip.MSG_내역_시작일자)
        ToolTip1.SetToolTip(dt종료일자, clsToolTip.MSG_내역_종료일자)
        ToolTip1.SetToolTip(sed검색어, clsToolTip.MSG_검색어)
        ToolTip1.SetToolTip(btn검색, clsToolTip.MSG_검색)

        ToolTip1.SetToolTip(chk고급검색, "기타 고급검색 항목을 표시합니다.")
        ToolTip1.SetToolTip(spread전표리스트, "전표리스트입니다." & vbCrLf & "마우스 우측버튼을 클릭하면 팝업메뉴가 표시됩니다.")

        ToolTip1.SetToolTip(schk등록일자, "검색기간이 등록일자에 적용됩니다." & vbCrLf & "즉, 검색기간내에 등록된 전표를 검색합니다.")
        ToolTip1.SetToolTip(schk수정일자, "검색기간이 수정일자에 적용됩니다." & vbCrLf & "즉, 검색기간내에 수정된 전표를 검색합니다.")

        ToolTip1.SetToolTip(chk세액, "스프레드의 세액 열을 표시합니다.")
        ToolTip1.SetToolTip(chk운반비, "스프레드의 운반비 열을 표시합니다.")
        ToolTip1.SetToolTip(chk매출손익, "스프레드의 매출손익 열을 표시합니다.")
        ToolTip1.SetToolTip(chk타사업장전표번호, "스프레드의 복수사업장전표번호 열을 표시합니다.")

    End Sub

    ''' <summary>
    ''' Covers only seven tools. 엑셀파일로저장, 수정전전표 and 닫기 are not touched here, so their state depends
    ''' on the other code that sets them.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With MainToolbarsManager
            .Tools.Item("신규").SharedProps.Enabled = bVal
            .Tools.Item("수정").SharedProps.Enabled = bVal
            .Tools.Item("폐기").SharedProps.Enabled = bVal
            .Tools.Item("조회").SharedProps.Enabled = bVal
            .Tools.Item("명세서").SharedProps.Enabled = bVal
            .Tools.Item("계산서").SharedProps.Enabled = bVal
            .Tools.Item("일마감").SharedProps.Enabled = bVal
        End With
    End Sub

    ''' <summary>
    ''' Starts with every permission-controlled tool disabled, then turns tools on one flag at a
    ''' time, so the flags only add rights. A missing permission record or a deny flag throws, and
    ''' the exception passes out through initFirst and initForms to whoever opened the form.
    ''' </summary>
    Private Sub setAuthority()

        Dim bVal As Boolean = False

        ' Disabling first makes sure that any tool without a matching grant stays off.
        enableAllButton(bVal)

        With m_사용권한
            .화면번호 = getScrId(ScreenId)
            .사용자아이디 = Common.g_작업환경.작업자아이디

            ' A missing permission record is treated the same as an explicit deny and raises the
            ' same message.
            If .read사용권한레코드() = True Then
                ' A deny flag wins over any grant flags that the same record holds.
                If .have거부권한() = True Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                Else

                    If .have추가권한 = True Then
                        MainToolbarsManager.Tools.Item("신규").SharedProps.Enabled = True
                    End If
                    If .have수정권한 = True Then
                        MainToolbarsManager.Tools.Item("수정").SharedProps.Enabled = True
                    End If
                    If .have폐기권한 = True Then
                        MainToolbarsManager.Tools.Item("폐기").SharedProps.Enabled = True
                    End If
                    If .have조회권한 = True Then
                        MainToolbarsManager.Tools.Item("조회").SharedProps.Enabled = True
                    End If

                    ' Print permission also controls saving to Excel, because both produce output
                    ' from the list.
                    If .have인쇄권한 = True Then
                        MainToolbarsManager.Tools.Item("엑셀파일로저장").SharedProps.Enabled = True
                        MainToolbarsManager.Tools.Item("명세서").SharedProps.Enabled = True
                        MainToolbarsManager.Tools.Item("계산서").SharedProps.Enabled = True

                    End If

                    If .have마감작업 Then
                        MainToolbarsManager.Tools.Item("일마감").SharedProps.Enabled = True
                    End If

                    ' Full permission enables the seven tools handled by enableAllButton. 엑셀파일로저장
                    ' is enabled only through the print flag above.
                    If .have모든권한 = True Then
                        enableAllButton(True)
                    End If

                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Restores the window bounds from the per-folder settings. Each value goes through checknull
    ''' with "N" before CInt, and values that fall out of range are replaced with defaults.
    ''' </summary>
    Private Sub getConfig()
        Dim w As Integer
        Dim h As Integer
        Dim t As Integer
        Dim L As Integer

        L = CInt(checknull(getConfigString폴더별("2102-Left", ""), "N"))
        t = CInt(checknull(getConfigString폴더별("2102-Top", ""), "N"))
        w = CInt(checknull(getConfigString폴더별("2102-Width", ""), "N"))
        h = CInt(checknull(getConfigString폴더별("2102-Height", ""), "N"))

        ' Left must be between 0 and 1000 and Top between 0 and 740; anything outside these ranges
        ' snaps to 0.
        If L < 0 Or L > 1000 Then L = 0
        If t < 0 Or t > 740 Then t = 0
        ' If either dimension is below 200, both are reset. For example, a saved width of 150 with
        ' a height of 700 becomes 990 by 680, so the valid height is replaced as well.
        If w < 200 Or h < 200 Then
            w = 990
            h = 680
        End If

        With Me
            .Left = L
            .Top = t
            .Width = w
            .Height = h
        End With

        ' When nothing has been saved, the check box keeps its design-time state. Saved text is
        ' "True" or "False", as written by CStr in setConfig, and CBool turns it back into a
        ' Boolean.
        Dim str툴팁표시 As String = getConfigString폴더별("2102-툴팁표시", "")
        If str툴팁표시 = "" Then
            str툴팁표시 = CStr(chkToolTip.Checked)
        End If

        chkToolTip.Checked = CBool(str툴팁표시)

    End Sub
    ''' <summary>
    ''' Saves the bounds only when the window is Normal, so minimized or maximized sizes are never
    ''' stored as the restore size. The tooltip key uses the same empty section that getConfig
    ''' reads.
    ''' </summary>
    Private Sub setConfig()
        If Me.WindowState = FormWindowState.Normal Then
            setConfigString폴더별("2102-Left", CStr(Me.Left), "")
            setConfigString폴더별("2102-Top", CStr(Me.Top), "")
            setConfigString폴더별("2102-Width", CStr(Me.Width), "")
            setConfigString폴더별("2102-Height", CStr(Me.Height), "")
        End If

        ' The column visibility flags are saved under section "2102" with plain keys, unlike the
        ' "2102-" prefixed keys above. They are not read back in this file.
        setConfigString폴더별("세액표시", CStr(chk세액.Checked), "2102")
        setConfigString폴더별("운반비표시", CStr(chk운반비.Checked), "2102")
        setConfigString폴더별("매출손익표시", CStr(chk매출손익.Checked), "2102")
        setConfigString폴더별("2102-툴팁표시", CStr(chkToolTip.Checked), "")
    End Sub

    Private Sub set배경색상()

        ' All colors come from the shared work environment, and both search panels use the same
        ' search-condition color.
        Me.BackColor = Common.g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = Common.g_작업환경.검색조건_배경색상
        pnl고급검색.BackColor = Common.g_작업환경.검색조건_배경색상

        Exit Sub

    End Sub

    ''' <summary>
    ''' The order matters: getConfig sets chkToolTip before setToolTips reads it, and setAuthority
    ''' may throw before any of the later setup runs.
    ''' </summary>
    Private Sub initFirst()

        _selfForm = Me
        set윈도우제목(Me, ScreenId)
        getConfig()
        setAuthority()
        setToolTips()
        set배경색상()

        ' The empty first item lets the user leave the salesperson unselected. It is added before
        ' load직원목록 fills in the staff names.
        cb영업담당자.Items.Clear()
        cb영업담당자.Items.Add("")
        cls직원마스터.load직원목록(ScreenId, cb영업담당자)

        ' The EB check box only mirrors the global flag and is always hidden. The status-receive
        ' button is shown only when that flag is set.
        chkEB사용.Checked = Common.g_작업환경.세금계산서_bEB사용여부

        btn전자문서상태수신.Visible = Common.g_작업환경.세금계산서_bEB사용여부
        chkEB사용.Visible = False
    End Sub

    ''' <summary>
    ''' Always returns True when it completes. A permission failure shows up as an exception from
    ''' initFirst, not as a False return value.
    ''' </summary>
    Public Function initForms() As Boolean

        initForms = True

        initFirst()

        initspread전표리스트()
        initDialogItems()

        Exit Function

    End Function

#End Region

#Region " 전표 처리 "

    ''' <summary>
    ''' Copies one voucher into the read-only detail fields. Amounts are formatted with
    ''' format_internal, and composite values are joined with "=", for example 거래처명=거래처코드. For 계좌이체
    ''' vouchers the labels and fields are repurposed. The 수정전전표 and 폐기 tools are then recomputed
    ''' for this voucher.
    ''' </summary>
    Public Sub setValueDialogItems(ByVal 전표 As cls전표)

        Dim val As Double

        ed전표번호.Text = CStr(전표.전표번호)
        ucb전표종류.Text = 전표.전표종류명
        ucb전표종류.Value = 전표.전표종류
        cb거래처.Text = 전표.거래처명 & "=" & 전표.거래처코드
        ed계정과목.Text = 전표.계정명
        ed적요.Text = 전표.적요
        ed비고.Text = 전표.비고
        ed전달사항.Text = 전표.내부전달사항
        ed고객담당자.Text = 전표.고객담당자
        ed공급가액.Text = format_internal(전표.공급가액)
        ed부가세.Text = format_internal(전표.부가세)
        ed부가세율.Text = format_internal(전표.부가세율)
        ed합계금액.Text = format_internal(전표.합계금액)

        ' The freight-bearer text is shown only when there is a nonzero 운반비, so vouchers without
        ' freight show a blank field.
        If 전표.운반비 <> 0 Then
            ed운반비부담.Text = cls운반비부담.get명칭and코드(전표.운반비부담)
        Else
            ed운반비부담.Text = ""
        End If

        ed운반비.Text = format_internal(전표.운반비)

        ed외상금액.Text = format_internal(전표.외상금액)
        ed현금금액.Text = format_internal(전표.현금금액)

        ed은행금액.Text = format_internal(전표.은행금액)
        ' The account text appears only when both the account number is non-empty and the bank
        ' amount is nonzero.
        If Not 전표.계좌번호 = "" And Not 전표.은행금액 = 0 Then
            ed계좌번호.Text = 전표.은행명 & "=" & 전표.계좌번호 & "=" & 전표.계좌명
        Else
            ed계좌번호.Text = ""
        End If

        ' For 계좌이체 the bank amount field represents the withdrawal account.
        If 전표.전표종류 = cls전표종류.계좌이체 Then
            llb은행금액.Text = "출금계좌"
        Else
            llb은행금액.Text = "은행금액"
        End If

        ed카드금액.Text = format_internal(전표.카드금액)
        rb거래.Checked = False
        rb입출.Checked = False

        Select Case 전표.전표종류
            Case cls전표종류.계좌이체
                ed카드번호.Text = ""
                ed카드수수료.Text = ""
                ed카드수수료율.Text = ""
            Case Else
                ' And binds tighter than Or, so this reads as (거래 with a card number and a nonzero
                ' card amount) or (입출금 with a card number). An 입출금 voucher with a card amount of 0
                ' therefore still shows its card. When neither case holds, both radio buttons stay
                ' unchecked because they were cleared just above.
                If 전표.카드거래종류 = cls카드거래종류.거래 And Not 전표.카드번호 = "" And Not 전표.카드금액 = 0 Or
                   전표.카드거래종류 = cls카드거래종류.입출금 And Not 전표.카드번호 = "" Then
                    ed카드번호.Text = 전표.카드구분 & "=" & 전표.카드번호 & "=" & 전표.카드명 & "=" & 전표.카드은행명
                    Select Case 전표.카드거래종류
                        Case cls카드거래종류.거래
                            rb거래.Checked = True
                        Case Else
                            rb입출.Checked = True
                    End Select
                    ed카드수수료.Text = format_internal(전표.카드수수료)
                    ed카드수수료율.Text = CStr(전표.카드수수료율)
                Else
                    ed카드번호.Text = ""
                    ed카드수수료.Text = ""
                    ed카드수수료율.Text = ""
                End If
        End Select

        ed어음금액.Text = format_internal(전표.어음금액)
        ' For 계좌이체, the note fields show the deposit account built from 카드은행명 and 카드계좌명. The
        ' amount shown is 은행금액, which replaces the 어음금액 text set on the line just before.
        If 전표.전표종류 = cls전표종류.계좌이체 Then
            llb어음금액.Text = "입금계좌"
            ed어음번호.Text = 전표.카드은행명 & "=" & 전표.어음번호 & "=" & 전표.카드계좌명
            ed어음금액.Text = format_internal(전표.은행금액)
        Else
            llb어음금액.Text = "어음금액"
            ed어음번호.Text = 전표.어음번호
        End If

        ' 수정전전표 is reset each time and enabled only when 이전전표번호 is nonzero, meaning a prior
        ' version of the voucher exists.
        pm수정전전표조회.Enabled = False
        MainToolbarsManager.Tools.Item("수정전전표").SharedProps.Enabled = False
        If 전표.이전전표번호 <> 0 Then
            pm수정전전표조회.Enabled = True
            MainToolbarsManager.Tools.Item("수정전전표").SharedProps.Enabled = True
        End If

        ' The 폐기 state is rebuilt from the permissions on every call, because a previously shown
        ' discarded voucher may have turned it off.
        pm전표폐기.Enabled = True
        If m_사용권한.have폐기권한 Or m_사용권한.have모든권한 Then
            MainToolbarsManager.Tools.Item("폐기").SharedProps.Enabled = True
        Else
            MainToolbarsManager.Tools.Item("폐기").SharedProps.Enabled = False
        End If

        chk폐기여부.Checked = False
        ' A discarded voucher disables both the popup item and the toolbar tool, whatever the
        ' user's permissions.
        If 전표.폐기여부 = "Y" Then
            pm전표폐기.Enabled = False
            MainToolbarsManager.Tools.Item("폐기").SharedProps.Enabled = False
            chk폐기여부.Checked = True
        End If
        ' The property view is refreshed only when Dialog2101 exists and is currently visible.
        If Not Dialog.Dialog2101 Is Nothing Then
            If Dialog.Dialog2101.Visible Then
                process속성조회()
            End If
        End If

        ' The case is chosen from m_전표's voucher kind, while the amounts come from the 전표
        ' argument.
        Select Case m_전표.전표종류
            Case cls전표종류.매출, cls전표종류.AS선출고
                ' For example, a 공급가액 of 1,000,000 and a 매출원가 of 800,000 give 200,000, shown as
                ' "(20.00%)" in red. A loss is shown in blue. A zero 공급가액 leaves the ratio blank
                ' instead of dividing by zero.
                val = 전표.공급가액 - 전표.매출원가
                ed매출손익.Text = format_internal(val)
                If 전표.공급가액 <> 0 Then
                    lb매출손익비율.Text = "(" & Format(val / 전표.공급가액 * 100, "#,##0.00") & "%)"
                Else
                    lb매출손익비율.Text = ""
                End If
                If val > 0 Then
                    ed매출손익.ForeColor = Color.Red
                ElseIf val < 0 Then
                    ed매출손익.ForeColor = Color.Blue
                Else
                    ed매출손익.ForeColor = Me.ForeColor
                End If
            Case Else
                ed매출손익.Text = ""
                lb매출손익비율.Text = ""
        End Select

        Exit Sub

    End Sub

    ''' <summary>
    ''' Records the last voucher kind used and posts a status text such as "[매출]전표 수정". It then
    ''' opens the dialog for that kind. Adding uses the dt거래일자 date and number 0, while any other
    ''' work kind passes m_전표's date and number. Kinds not listed open nothing.
    ''' </summary>
    Private Sub process전표(ByVal str전표종류 As String, ByVal str작업종류 As String)

        Dim dlg2110 As VoucherEntryForm
        Dim dlg2120 As PurchaseSalesVoucherForm2
        Dim dlg2140 As InterBranchEntryForm
        Dim dlg2130 As TransferVoucherForm
        Dim dlg2115 As BankTransferForm

        set최종작업전표종류(str전표종류)
        cls작업상태.update작업상태(ScreenId, "[" & str전표종류 & "]전표 " & str작업종류)

        Select Case str전표종류
            Case cls전표종류.입금, cls전표종류.출금
                dlg2110 = New VoucherEntryForm
                With dlg2110
                    .Text = "2110-입출금거래 " & str작업종류
                    Select Case str작업종류
                        Case cls작업종류.추가
                            .m_거래일자 = dt거래일자.Value.Date
                            .m_전표번호 = 0
                        Case Else
                            .m_거래일자 = m_전표.거래일자
                            .m_전표번호 = m_전표.전표번호
                    End Select
                    .m_str전표종류 = str전표종류
                    .m_str작업종류 = str작업종류
                    .m_strCallerID = getScrId(ScreenId)
                    ' Each dialog is newly created, so Visible is False at this point and Show is
                    ' the path that runs.
                    If .Visible = False Then
                        .Show()
                    Else
                        .BringToFront()
                        .initForms()
                        .Focus()
                    End If
                    .Activate()
                    ' The last opened dialog of each type is kept in its own field.
                    m_dlg2110_last = dlg2110
                End With

            Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고,
                 cls전표종류.데모수탁, cls전표종류.데모위탁,
                 cls전표종류.판매수탁, cls전표종류.판매위탁,
                 cls전표종류.재고조정, cls전표종류.재고이동, cls전표종류.자체소모,
                 cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체,
                 cls전표종류.정상품전환

                dlg2120 = New PurchaseSalesVoucherForm2
                With dlg2120
                    ' Centers the dialog horizontally and lines up its bottom edge with this
                    ' form's bottom edge. For example, Left 100, Width 990 and a dialog width of
                    ' 790 give 100 + 100 = 200. The Double result of / is rounded when it is
                    ' assigned to Left.
                    .Left = Me.Left + ((Me.Width - .Width) / 2)
                    .Top = Me.Top + (Me.Height - .Height)

                    .Text = "2120-매입/매출전표 " & str작업종류
                    Select Case str작업종류
                        Case cls작업종류.추가
                            .m_거래일자 = dt거래일자.Value.Date
                            .m_전표번호 = 0
                        Case Else
                            .m_거래일자 = m_전표.거래일자
                            .m_전표번호 = m_전표.전표번호
                    End Select
                    .m_str전표종류 = str전표종류
                    .m_str작업종류 = str작업종류
                    .m_strCallerID = getScrId(ScreenId)
                    If .Visible = False Then
                        .Show()
                    Else
                        .BringToFront()
                        .initForms()
                        .Focus()
                    End If
                    .Activate()
                    m_dlg2120_last = dlg2120
                End With

            Case cls전표종류.사업장입고, cls전표종류.사업장출고
                dlg2140 = New InterBranchEntryForm
                With dlg2140
                    .Left = Me.Left + ((Me.Width - .Width) / 2)
                    .Top = Me.Top + (Me.Height - .Height)

                    .Text = "2140-사업장간 입고/출고 " & str작업종류
                    Select Case str작업종류
                        Case cls작업종류.추가
                            .m_거래일자 = dt거래일자.Value.Date
                            .m_전표번호 = 0
                        Case Else
                            .m_거래일자 = m_전표.거래일자
                            .m_전표번호 = m_전표.전표번호
                    End Select
                    .m_str전표종류 = str전표종류
                    .m_str작업종류 = str작업종류
                    .m_strCallerID = getScrId(ScreenId)
                    If .Visible = False Then
                        .Show()
                    Else
                        .BringToFront()
                        .initForms()
                        .Focus()
                    End If
                    .Activate()
                    m_dlg2140_last = dlg2140
                End With

            Case cls전표종류.대체
                dlg2130 = New TransferVoucherForm
                With dlg2130
                    .Left = Me.Left + ((Me.Width - .Width) / 2)
                    .Top = Me.Top + (Me.Height - .Height)

                    .Text = "2130-대체전표 " & str작업종류
                    Select Case str작업종류
                        Case cls작업종류.추가
                            .m_거래일자 = dt거래일자.Value.Date
                            .m_전표번호 = 0
                        Case Else
                            .m_거래일자 = m_전표.거래일자
                            .m_전표번호 = m_전표.전표번호
                    End Select
                    .m_str전표종류 = str전표종류
                    .m_str작업종류 = str작업종류
                    .m_strCallerID = getScrId(ScreenId)
                    If .Visible = False Then
                        .Show()
                    Else
                        .BringToFront()
                        .initForms()
                        .Focus()
                    End If
                    .Activate()
                    m_dlg2130_last = dlg2130
                End With

            Case cls전표종류.계좌이체
                dlg2115 = New BankTransferForm
                With dlg2115
                    .Left = Me.Left + ((Me.Width - .Width) / 2)
                    .Top = Me.Top + (Me.Height - .Height)

                    .Text = "2115-입출금전표 " & str작업종류
                    Select Case str작업종류
                        Case cls작업종류.추가
                            .m_거래일자 = dt거래일자.Value.Date
                            .m_전표번호 = 0
                        Case Else
                            .m_거래일자 = m_전표.거래일자
                            .m_전표번호 = m_전표.전표번호
                    End Select
                    .m_str전표종류 = str전표종류
                    .m_str작업종류 = str작업종류
                    .m_strCallerID = getScrId(ScreenId)
                    If .Visible = False Then
                        .Show()
                    Else
                        .BringToFront()
                        .initForms()
                        .Focus()
                    End If
                    .Activate()
                    m_dlg2115_last = dlg2115
                End With
        End Select

        Exit Sub

    End Sub

    ''' <summary>
    ''' Runs only when the 수정 tool is enabled (permission) and the list has rows. Discarded vouchers
    ''' and card-sales deposit vouchers are refused with a message. Any exception is reported
    ''' through disErrMsg and does not propagate.
    ''' </summary>
    Private Sub process수정()

        Try
            If MainToolbarsManager.Tools.Item("수정").SharedProps.Enabled = False Then
                Exit Sub
            End If
            If spread전표리스트.ActiveSheet.RowCount <= 0 Then Exit Sub

            '폐기된 자료?
            If m_전표.폐기여부 = "Y" Then
                MsgBox("폐기된 자료입니다.", MsgBoxStyle.Information)
                Exit Sub
            End If

            ' An 입금 voucher whose card trade kind is 입출금 can only be changed through the
            ' card-sales batch deposit screen, so editing stops here.
            If m_전표.전표종류 = cls전표종류.입금 And _
                m_전표.카드거래종류 = cls카드거래종류.입출금 Then
                MsgBox("카드매출대금 입금전표는 직접 수정이 불가합니다." & vbNewLine & vbNewLine & _
                       "이 전표를 수정하려면 [2030-카드매출일괄입금]을 사용하시기 바랍니다.", vbExclamation + vbOKOnly, "알림 메시지")
                spread상품리스트.Focus()
                Exit Sub
            End If

            process전표(m_전표.전표종류, cls작업종류.수정)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try

    End Sub

#End Region

End Class
