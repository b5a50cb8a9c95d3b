' Sets up and drives the A/S ledger form. initForms runs initFirst, which creates the six voucher
' objects, locks the status filters to 전체 when the plug-in key does not validate, and applies
' permissions; setAuthority throws to abort opening. initFirst then restores the saved window
' bounds, colours the grids, builds the ledger grid and writes the 수리비 and 운반비 product records.
' The 수정, 조회 and 폐기 actions first copy the active ledger row into the shared m_대장 through
' getValuespread관리대장. Each then either opens the matching voucher dialog through process전표처리 or
' discards the case inside a database transaction. setValueDialogItems copies a ledger record and
' the current m_매출전표 totals into the detail fields, and process접수증 rereads the active case before
' printing its receipt.
Option Strict Off
Option Explicit On

Imports common.Common

Partial Public Class AfterSalesLedgerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the tooltip text for the toolbar tools and the search controls; tools are looked up by
    ''' string key, the same keys that setAuthority and enableAllButton use.
    ''' </summary>
    Private Sub setToolTips()
        ToolbarManager.Tools("신규").SharedProps.ToolTipText = "신규 자료를 추가합니다."
        ToolbarManager.Tools("수정").SharedProps.ToolTipText = "선택한 자료를 수정하거나 A/S건을 처리합니다."
        ToolbarManager.Tools("폐기").SharedProps.ToolTipText = "선택한 자료를 폐기합니다." & vbNewLine & "폐기된 자료는 복구할 수 없습니다."
        ToolbarManager.Tools("조회").SharedProps.ToolTipText = "선택한 자료를 조회합니다."
        ToolbarManager.Tools("접수증").SharedProps.ToolTipText = "A/S 접수증을 인쇄합니다."
        ToolbarManager.Tools("엑셀파일로저장").SharedProps.ToolTipText = "자료리스트를 엑셀파일로 저장합니다."
        ToolbarManager.Tools("수정전자료").SharedProps.ToolTipText = "수정하기 이전의 자료를 조회합니다."
        ToolbarManager.Tools("닫기").SharedProps.ToolTipText = clsToolTip.MSG_닫기

        ToolTip1.SetToolTip(dt접수일자, "신규 A/S자료 입력시 사용될 접수일자입니다." & vbNewLine & _
                            "접수일자는 검색할 기간의 시작일자와 종료일자와는 관련이 없으며" & vbNewLine & _
                            "자료를 신규로 입력하면 접수일자로 등록됩니다.")

        ToolTip1.SetToolTip(scb처리장소, "검색할 자료의 처리장소를 지정합니다.")
        ToolTip1.SetToolTip(scb처리상태, "검색할 자료의 처리상태를 지정합니다.")
        ToolTip1.SetToolTip(scb처리방법, "검색할 자료의 처리방법을 지정합니다.")
        ToolTip1.SetToolTip(scb배송방법, "검색할 자료의 배송방법을 지정합니다.")
        ToolTip1.SetToolTip(sdt시작일자, clsToolTip.MSG_내역_시작일자)
        ToolTip1.SetToolTip(sdt종료일자, clsToolTip.MSG_내역_종료일자)
        ToolTip1.SetToolTip(sed검색어, clsToolTip.MSG_검색어)
        ToolTip1.SetToolTip(btn검색, clsToolTip.MSG_검색)

        ToolTip1.SetToolTip(schk전체, "모든 자료를 검색합니다.")
        ToolTip1.SetToolTip(schk미처리, "접수된 자료를 검색합니다.")
        ToolTip1.SetToolTip(schk처리중, "처리중인 자료를 검색합니다.")
        ToolTip1.SetToolTip(schk환입대기중, "선출고 후 환입대기 중인 자료를 검색합니다.")
        ToolTip1.SetToolTip(schk출고대기중, "처리완료 후 출고대기 중인 자료를 검색합니다.")

    End Sub

    ''' <summary>
    ''' Switches only the five tools 신규, 수정, 폐기, 조회 and 접수증; 엑셀파일로저장, 수정전자료 and 닫기 are left as they
    ''' are.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With ToolbarManager
            .Tools("신규").SharedProps.Enabled = bVal
            .Tools("수정").SharedProps.Enabled = bVal
            .Tools("폐기").SharedProps.Enabled = bVal
            .Tools("조회").SharedProps.Enabled = bVal
            .Tools("접수증").SharedProps.Enabled = bVal
        End With
    End Sub

    ''' <summary>
    ''' Grants toolbar access from the user's permission record for this screen; any exception
    ''' thrown here leaves initFirst, so the later setup steps do not run and opening the form
    ''' fails.
    ''' </summary>
    Private Sub setAuthority()
        setToolTips()

        ' Starts with every action off, so a tool ends up on only when a permission below turns it
        ' on.
        enableAllButton(False)

        ' Shows the expiry warning first and then throws, so the user sees why the form will not
        ' open.
        If g_작업환경.m_b네트워크사용가능 = False Then
            MsgBox("네트워크 연결 사용기간이 만료되었습니다." & vbNewLine & vbNewLine & _
                   "로컬 컴퓨터에만 연결이 가능합니다." & vbNewLine & vbNewLine & _
                   "인증키를 발급받은 무료사용자의 경우 45일간 네트워크로 연결된 다른컴퓨터와" & _
                   vbNewLine & "연결하여 사용할 수 있습니다." + vbNewLine, MsgBoxStyle.Exclamation)
            Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
        End If

        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디

            ' A missing permission record is treated like a denial, since the Else branch throws
            ' the same exception.
            If .read사용권한레코드() = True Then

                If .have거부권한 = True Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                If .have추가권한 = True Then ToolbarManager.Tools("신규").SharedProps.Enabled = True
                If .have수정권한 = True Then ToolbarManager.Tools("수정").SharedProps.Enabled = True
                If .have폐기권한 = True Then ToolbarManager.Tools("폐기").SharedProps.Enabled = True
                If .have조회권한 = True Then ToolbarManager.Tools("조회").SharedProps.Enabled = True
                ' Print permission covers both the receipt print and the Excel export.
                If .have인쇄권한 = True Then
                    ToolbarManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    ToolbarManager.Tools("접수증").SharedProps.Enabled = True
                End If
                If .have마감작업 = True Then
                End If
                ' Checked last, so full authority turns all five tools back on whatever the single
                ' flags set; the Excel tool still depends on print permission alone.
                If .have모든권한 = True Then
                    enableAllButton(True)
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With

    End Sub


    ''' <summary>
    ''' Restores the window bounds that setConfig saved under folder key "2200"; each value passes
    ''' through checknull with "N" before CInt.
    ''' </summary>
    Private Sub getConfig()
        Dim nLeft As Integer
        Dim nTop As Integer
        Dim nWidth As Integer
        Dim nHeight As Integer

        nLeft = CInt(cls공통.checknull(cls환경설정.getConfigString폴더별("WindowLeft", "2200"), "N"))
        nTop = CInt(cls공통.checknull(cls환경설정.getConfigString폴더별("WindowTop", "2200"), "N"))
        nWidth = CInt(cls공통.checknull(cls환경설정.getConfigString폴더별("WindowWidth", "2200"), "N"))
        nHeight = CInt(cls공통.checknull(cls환경설정.getConfigString폴더별("WindowHeight", "2200"), "N"))

        ' An out-of-range position is reset per axis: a saved left of 1200 becomes 0 while a valid
        ' top of 300 is kept.
        If nLeft < 0 Or nLeft > 1000 Then nLeft = 0
        If nTop < 0 Or nTop > 740 Then nTop = 0
        ' If either size is under 200, both are replaced; for example, width 150 and height 700
        ' give 990 by 680.
        If nWidth < 200 Or nHeight < 200 Then
            nWidth = 990
            nHeight = 680
        End If

        Me.Left = nLeft : Me.Top = nTop
        Me.Width = nWidth : Me.Height = nHeight

    End Sub

    ''' <summary>
    ''' Saves the bounds only in the Normal state, so a maximised or minimised window never
    ''' overwrites the last normal bounds.
    ''' </summary>
    Private Sub setConfig()
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            cls환경설정.setConfigString폴더별("WindowLeft", CStr(Me.Left), "2200")
            cls환경설정.setConfigString폴더별("WindowTop", CStr(Me.Top), "2200")
            cls환경설정.setConfigString폴더별("WindowWidth", CStr(Me.Width), "2200")
            cls환경설정.setConfigString폴더별("WindowHeight", CStr(Me.Height), "2200")
        End If
    End Sub

    ''' <summary>
    ''' Gives the headers and corner of a grid's active sheet the configured spread colour, and
    ''' makes the empty area below the rows white.
    ''' </summary>
    Private Sub setSpread배경색상(ByRef spread As FarPoint.Win.Spread.FpSpread)
        With spread.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
        End With
    End Sub

    ''' <summary>
    ''' Applies the configured colours to the form, both search panels and all seven grids; a new
    ''' grid needs its own call here.
    ''' </summary>
    Private Sub set배경색상()
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        pnl고급검색.BackColor = g_작업환경.검색조건_배경색상
        setSpread배경색상(spread관리대장)
        setSpread배경색상(spread입고)
        setSpread배경색상(spread출고)
        setSpread배경색상(spread매출)
        setSpread배경색상(spread교체)
        setSpread배경색상(spread선출고)
        setSpread배경색상(spread환입)

    End Sub

    ''' <summary>
    ''' Adds a product master record whose code and name are both the given text, with zero purchase
    ''' and retail prices, inside its own transaction.
    ''' </summary>
    Private Sub do품목추가(ByVal str품명 As String)

        Dim t As New cls상품마스터("")

        With t
            .initData()
            .상품코드 = str품명
            .상품명 = str품명
            .매입가격 = 0.0#
            ' The tax-included flag follows the work setting: "Y" unless b부가세포함매입단가 is False.
            .매입가격세액포함여부 = "Y"
            If g_작업환경.b부가세포함매입단가 = False Then
                .매입가격세액포함여부 = "N"
            End If

            .상품소매출가격 = 0
            DatabaseManager.beginTrans()
            ' On a failed write, the transaction is rolled back and the sub returns quietly, with
            ' no message.
            If Not .write상품마스터레코드(t, DatabaseManager.cls기록종류.추가, False, True, False, True) Then
                DatabaseManager.rollbackTrans()
                Exit Sub
            End If
            DatabaseManager.commitTrans()
        End With

    End Sub

    ''' <summary>
    ''' Order matters here: the voucher objects exist before anything else, setAuthority runs before
    ''' the layout and grid setup, and the product records are added last.
    ''' </summary>
    Private Sub initFirst()
        Call cls공통.set윈도우제목(Me, SCR_ID)

        m_입고전표 = New cls전표(SCR_ID)
        m_출고전표 = New cls전표(SCR_ID)
        m_매출전표 = New cls전표(SCR_ID)
        m_교체전표 = New cls전표(SCR_ID)
        m_선출고전표 = New cls전표(SCR_ID)
        m_환입전표 = New cls전표(SCR_ID)

        ' Without a valid plug-in key, the filters stay fixed on 전체 and cannot be changed, so only
        ' the full list can be searched.
        m_b인증여부 = False
        If g_작업환경.환경설정.valid인증키7(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_AS관리인증키) = True Then
            m_b인증여부 = True
        End If

        If m_b인증여부 = False Then
            schk전체.Checked = True
            schk전체.Enabled = False
            schk미처리.Enabled = False
            schk처리중.Enabled = False
            schk환입대기중.Enabled = False
            schk출고대기중.Enabled = False
        End If

        setAuthority()
        getConfig()

        set배경색상()

        initspread관리대장()

        dt접수일자.Value = g_작업환경.작업일자

        ' Runs on every form start; what happens to an existing code is decided inside
        ' write상품마스터레코드.
        do품목추가("수리비")
        do품목추가("운반비")

    End Sub

    ''' <summary>
    ''' Returns True whenever it returns; a failure in initFirst, such as a permission exception,
    ''' propagates to the caller instead of giving False.
    ''' </summary>
    Public Function initForms() As Boolean
        Dim bValReturn As Boolean = True

        initFirst()
        initDialogItems()

        Return bValReturn

    End Function


    ''' <summary>
    ''' Copies one ledger record into the detail fields. The payment block at the end reads m_매출전표,
    ''' so that voucher must already hold the sales voucher of the same case.
    ''' </summary>
    Public Sub setValueDialogItems(ByVal 대장 As clsAS관리대장)

        With 대장

            ed거래처명.Text = .거래처명
            ed전화.Text = .전화
            ed긴급전화.Text = .긴급전화
            ed이메일.Text = .이메일
            ed우편번호.Text = .우편번호
            ed주소.Text = .주소
            ed비고.Text = .비고

            ed접수일자.Text = .접수일자.ToShortDateString
            ed접수전표번호.Text = CStr(.접수전표번호)
            ed접수시간.Text = .접수시간.ToShortTimeString

            ed접수담당자.Text = .접수담당자
            ed접수장소.Text = .접수장소
            ed접수내용.Text = .접수내용

            ed처리장소.Text = clsAS처리장소.get명칭(.처리장소)
            ' Format "u" gives "yyyy-MM-dd HH:mm:ssZ", and the Replace drops the trailing Z,
            ' leaving a sortable date and time.
            ed방문예정일시.Text = .방문예정일시.ToString("u").Replace("Z", "")

            ' Only place code "2" enables the visit schedule field and its label.
            If .처리장소 = "2" Then
                ed방문예정일시.Enabled = True
                lb방문예정일시.Enabled = True
            Else
                ed방문예정일시.Enabled = False
                lb방문예정일시.Enabled = False
            End If

            If .무상AS여부 = "Y" Then
                chk무상AS여부.Checked = True
            Else
                chk무상AS여부.Checked = False
            End If

            ed처리상태.Text = clsAS처리상태.get명칭(.처리상태)

            If .처리완료여부 = "Y" Then
                chk처리완료여부.Checked = True
            Else
                chk처리완료여부.Checked = False
            End If
            ed처리일시.Text = .처리일시.ToString("u").Replace("Z", "")

            ed처리담당자.Text = .처리담당자
            ed고장원인.Text = .고장원인

            ' Code "" or "0" means no method was chosen, so the field shows empty instead of a
            ' lookup result.
            If .처리방법 = "" Or .처리방법 = "0" Then
                ed처리방법.Text = ""
            Else
                ed처리방법.Text = clsAS처리방법.get명칭(.처리방법)
            End If

            ed수리비.Text = cls작업환경.format_internal(.수리비)
            ed배송방법.Text = cls배송방법.get명칭(.배송방법)
            ed운반비.Text = cls작업환경.format_internal(.운반비)
            ' The same 운반비 value fills both ed운반비 and ed운반비2.
            ed운반비2.Text = cls작업환경.format_internal(.운반비)
            ed운송장번호.Text = .운송장번호

            ed처리내용.Text = .처리내용

            ed출고예정일시.Text = .출고예정일시.ToString("u").Replace("Z", "")

            ' Shipping fields are filled only when 출고완료여부 is "Y"; otherwise they are cleared, so
            ' values from a previously shown case do not remain.
            chk출고완료.Checked = False
            If .출고완료여부 = "Y" Then
                chk출고완료.Checked = True
                ed출고일자.Text = .출고일자.ToShortDateString
                ed출고시간.Text = .출고시간.ToShortTimeString
                ed출고전표번호.Text = CStr(.출고전표번호)
                ed출고담당자.Text = .출고담당자
            Else
                ed출고일자.Text = ""
                ed출고시간.Text = ""
                ed출고전표번호.Text = ""
                ed출고담당자.Text = ""
            End If

            ed매출전표번호.Text = CStr(.매출전표번호)
            ed교체전표번호.Text = CStr(.교체전표번호)

            ' A voucher number of 0 means there is no pre-release voucher, so its date and staff
            ' fields are cleared too; the return voucher below follows the same rule.
            If .선출고전표번호 <> 0 Then
                ed선출고일자.Text = .선출고일자.ToShortDateString
                ed선출고전표번호.Text = CStr(.선출고전표번호)
                ed선출고담당자.Text = .선출고담당자
            Else
                ed선출고일자.Text = ""
                ed선출고전표번호.Text = ""
                ed선출고담당자.Text = ""
            End If
            If .환입전표번호 <> 0 Then
                ed환입일자.Text = .환입일자.ToShortDateString
                ed환입전표번호.Text = CStr(.환입전표번호)
                ed환입담당자.Text = .환입담당자
            Else
                ed환입일자.Text = ""
                ed환입전표번호.Text = ""
                ed환입담당자.Text = ""
            End If
            With m_매출전표
                ed합계금액.Text = cls작업환경.format_internal(.합계금액)
                ed외상금액.Text = cls작업환경.format_internal(.외상금액)
                ed현금금액.Text = cls작업환경.format_internal(.현금금액)
                ed은행금액.Text = cls작업환경.format_internal(.은행금액)
                lb은행명.Text = ""
                ' Bank name and account appear as "name,account" only for a nonzero bank amount;
                ' the card and note labels follow the same rule.
                If .은행금액 <> 0 Then
                    lb은행명.Text = .은행명 & "," & .계좌번호
                End If
                ed카드금액.Text = cls작업환경.format_internal(.카드금액)
                lb카드명.Text = ""
                If .카드금액 <> 0 Then
                    lb카드명.Text = .카드명 & "," & .카드번호
                End If
                ed어음금액.Text = cls작업환경.format_internal(.어음금액)
                lb어음번호.Text = ""
                If .어음금액 <> 0 Then
                    lb어음번호.Text = .어음번호
                End If
                ed적요.Text = .적요
            End With

        End With

    End Sub


    ''' <summary>
    ''' Logs the action to the work status and opens the dialog that fits the voucher kind. For 추가,
    ''' the dialog gets the entry date from dt접수일자 and voucher number 0. For any other action it
    ''' gets the 접수일자 and 접수전표번호 of m_대장, so m_대장 must be loaded first.
    ''' </summary>
    Private Sub process전표처리(ByVal str전표종류 As String, ByVal str작업종류 As String)
        cls작업상태.update작업상태(SCR_ID, "[" & str전표종류 & "]전표 " & str작업종류)

        Dim dlg2110 As VoucherEntryForm
        Dim dlg2120 As PurchaseSalesVoucherForm2

        Select Case str전표종류
            Case cls전표종류.입금, cls전표종류.출금
                '입출금전표
                dlg2110 = New VoucherEntryForm
                dlg2110.Text = "2110-입출금거래 " & str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        dlg2110.m_거래일자 = Me.dt접수일자.Value.Date
                        dlg2110.m_전표번호 = 0
                    Case Else
                        dlg2110.m_거래일자 = m_대장.접수일자
                        dlg2110.m_전표번호 = m_대장.접수전표번호
                End Select
                dlg2110.m_str전표종류 = str전표종류
                dlg2110.m_str작업종류 = str작업종류
                dlg2110.m_strCallerID = cls공통.getScrId(SCR_ID)
                If dlg2110.Visible = False Then
                    dlg2110.Show()
                Else
                    dlg2110.BringToFront()
                    dlg2110.initForms()
                    dlg2110.Focus()
                End If
                dlg2110.Activate()
                ' Keeps a reference to the last opened dialog; the A/S dialog below is not kept.
                m_dlg2110_last = dlg2110
            Case cls전표종류.매입, cls전표종류.매출, cls전표종류.데모수탁, cls전표종류.데모위탁, cls전표종류.판매수탁, cls전표종류.판매위탁, cls전표종류.재고조정
                '상품거래 매입 매출전표
                dlg2120 = New PurchaseSalesVoucherForm2
                With dlg2120
                    ' Centres the dialog horizontally and aligns the bottom edges: a form at top
                    ' 100 and height 680 with a 500-high dialog gives top 280. The Double result
                    ' is rounded into the Integer property.
                    .Left = Me.Left + (Me.Width - .Width) / 2
                    .Top = Me.Top + (Me.Height - .Height)
                End With
                dlg2120.Text = "2120-매입/매출전표 " & str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        dlg2120.m_거래일자 = Me.dt접수일자.Value.Date
                        dlg2120.m_전표번호 = 0
                    Case Else
                        dlg2120.m_거래일자 = m_대장.접수일자
                        dlg2120.m_전표번호 = m_대장.접수전표번호
                End Select
                dlg2120.m_str전표종류 = str전표종류
                dlg2120.m_str작업종류 = str작업종류
                dlg2120.m_strCallerID = cls공통.getScrId(SCR_ID)
                dlg2120.Show()
                m_dlg2120_last = dlg2120

            ' 대체 vouchers, and any kind not listed, open nothing.
            Case cls전표종류.대체
                '대체전표인 경우
            Case cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체, cls전표종류.AS선출고
                'As관리의 전표
                Dim dlg2210 As New AfterSalesVoucherForm
                With dlg2210
                    .Left = Me.Left + (Me.Width - .Width) / 2
                    ' Negative positions, from a dialog larger than the form, are clamped to 0 so
                    ' the dialog stays on screen.
                    If .Left < 0 Then .Left = 0
                    .Top = Me.Top + (Me.Height - .Height)
                    If .Top < 0 Then .Top = 0
                End With
                dlg2210.Text = "2210-A/S " & str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        ' Unlike the other two dialogs, this one receives the full Value,
                        ' including the time part, not just .Date.
                        dlg2210.m_거래일자 = Me.dt접수일자.Value
                        dlg2210.m_전표번호 = 0
                    Case Else
                        dlg2210.m_거래일자 = m_대장.접수일자
                        dlg2210.m_전표번호 = m_대장.접수전표번호
                End Select
                dlg2210.m_str전표종류 = str전표종류
                dlg2210.m_str작업종류 = str작업종류
                dlg2210.m_strCallerID = cls공통.getScrId(SCR_ID)
                dlg2210.Show()
        End Select
    End Sub
    ''' <summary>
    ''' Opens the selected case's voucher in 수정 mode after the tool and row checks; discarded cases
    ''' are refused with a message.
    ''' </summary>
    Private Sub process수정()
        Dim nRow As Integer

        Try
            If ToolbarManager.Tools("수정").SharedProps.Enabled = False Then Exit Sub
            If spread관리대장.ActiveSheet.RowCount <= 0 Then Exit Sub

            nRow = spread관리대장.ActiveSheet.ActiveRowIndex
            ' Loads the active row into the shared m_대장, which process전표처리 then reads.
            getValuespread관리대장(nRow)

            If m_대장.폐기여부 = "Y" Then
                MsgBox("폐기된 자료입니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            process전표처리(m_대장.접수전표종류, DatabaseManager.cls작업종류.수정)

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Works like process수정 but in 조회 mode and without the discard check, so discarded cases can
    ''' still be viewed.
    ''' </summary>
    Private Sub process조회()

        Dim nRow As Integer

        Try

            If ToolbarManager.Tools("조회").SharedProps.Enabled = False Then Exit Sub
            If spread관리대장.ActiveSheet.RowCount <= 0 Then Exit Sub

            nRow = spread관리대장.ActiveSheet.ActiveRowIndex
            getValuespread관리대장(nRow)

            process전표처리(m_대장.접수전표종류, DatabaseManager.cls작업종류.조회)


        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub process옮김()

        MsgBox("지원되지 않는 기능입니다.")

    End Sub


    ''' <summary>
    ''' Discards the selected case after confirmation. b폐기여부 is True only while a transaction is
    ''' open, so the Catch and the DONE block each roll back only an uncommitted transaction.
    ''' </summary>
    Private Sub process폐기()
        Dim b폐기여부 = False
        Dim result As MsgBoxResult
        Dim nRow As Integer

        Try
            If ToolbarManager.Tools("폐기").SharedProps.Enabled = False Then Exit Sub
            If spread관리대장.ActiveSheet.RowCount <= 0 Then Exit Sub

            nRow = spread관리대장.ActiveSheet.ActiveRowIndex
            getValuespread관리대장(nRow)

            If m_대장.폐기여부 = "Y" Then
                MsgBox("이미 폐기된 자료입니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            result = MsgBox("자료를 폐기하면 폐기된 자료는 복원할 수 없습니다. 그러나 조회는 가능합니다." & vbNewLine & " 폐기하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation)

            If result <> MsgBoxResult.Yes Then Exit Sub

            Cursor = Cursors.WaitCursor

            DatabaseManager.beginTrans()
            b폐기여부 = True
            ' On failure, the transaction is rolled back, the flag is cleared and control jumps to
            ' DONE, leaving the grid row in place.
            If m_대장.delete대장() = False Then
                DatabaseManager.rollbackTrans()
                b폐기여부 = False
                GoTo DONE
            End If
            DatabaseManager.commitTrans()
            ' Cleared right after the commit, so an error while removing the row cannot trigger a
            ' rollback of committed work.
            b폐기여부 = False

            '관리대장스프레드에서 삭제처리한 자료에 해당하는 행을 삭제
            spread관리대장.ActiveSheet.RemoveRows(nRow, 1)

        Catch ex As Exception
            If b폐기여부 Then DatabaseManager.rollbackTrans()
            b폐기여부 = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
' Reached on every path after the confirmation, so the wait cursor is always reset.
DONE:
        If b폐기여부 Then DatabaseManager.rollbackTrans()
        b폐기여부 = False

        Cursor = Cursors.Default

    End Sub

    Private Sub process수정전전표조회()

        Dim t As New cls전표("")
        Try
            If ToolbarManager.Tools("조회").SharedProps.Enabled = False Then Exit Sub

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub


    Private Sub process속성조회()

        Try

            If Dialog.EnsureDialog2101() = False Then Exit Sub

            With m_대장
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    ''' <summary>
    ''' Returns True only when the 입고 grid has rows and none of them has a value above 0 in column
    ''' 8; an empty cell is passed through checknull with "D". Values 0, 0 and 3 give False at the
    ''' third row.
    ''' </summary>
    Private Function 상품환출전표검사() As Boolean
        Dim nRow As Integer

        With spread입고.ActiveSheet

            If .RowCount <= 0 Then
                Return False
            End If

            For nRow = 0 To .RowCount - 1
                If CDbl(cls공통.checknull(.Cells(nRow, 8).Text, "D")) > 0 Then
                    Return False
                End If
            Next nRow

        End With

        Return True

    End Function
    ''' <summary>
    ''' Prints the A/S receipt for the active row through a fresh ReceiptForm, disposing the
    ''' previous one first; errors during disposal are ignored.
    ''' </summary>
    Private Sub process접수증()
        Dim t As String

        If ToolbarManager.Tools("접수증").SharedProps.Enabled = False Then Exit Sub
        If spread관리대장.ActiveSheet.RowCount <= 0 Then Exit Sub
        '접수증인쇄는 화면에서 수행
        Try
            If dlg2204 IsNot Nothing Then dlg2204.Dispose()

        Catch ex As Exception

        End Try

        dlg2204 = New ReceiptForm

        With dlg2204
            ' The case of the active row is reread first, so this prints the case that is selected now.
            m_대장.read레코드(CLng(cls공통.checknull(spread관리대장.ActiveSheet.GetValue(spread관리대장.ActiveSheet.ActiveRowIndex, clsAS관리대장.COL_LIST.ID), "L")))
            ' Hands the reloaded case to the receipt form before initMe, which sets m_b오류발생.
            .setAS대장(m_대장)
            .initMe()
            If .m_b오류발생 = False Then
                ' When get접수증출력여부 returns True, column 1 of the active row is set to "True" if
                ' 접수증출력여부 is "Y" after trimming and upper-casing, otherwise to "False".
                If m_대장.get접수증출력여부() Then
                    With spread관리대장.ActiveSheet
                        t = "False"
                        If Trim(m_대장.접수증출력여부).ToUpper = "Y" Then t = "True"
                        .SetFormula(.ActiveRowIndex, 1, t)
                    End With
                End If
            End If
        End With

    End Sub

End Class
