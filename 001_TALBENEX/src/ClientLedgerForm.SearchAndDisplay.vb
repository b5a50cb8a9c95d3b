' Loads a client's ledger for a date range into the spreadsheet through m_cls거래처원장, then fills the
' summary labels from the totals in m_cls검색조건.누계 and shows whether the receivable balance was
' confirmed. initForms runs first and in order: title and permissions, tooltips, colours, saved
' checkbox settings, print handlers, spreadsheet and dialog setup, then the current balances. Each
' search goes through process검색, which resets the screensaver timer and calls displaySpread거래처원장.
' That method reads the conditions with get검색조건, loads the rows, and then calls set검색결과.
' getValueSpread거래처원장 copies one spreadsheet row back into the shared m_cls거래처원장 object.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports TALBENEX.cls공통
Imports TALBENEX.cls작업환경

Partial Public Class ClientLedgerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills every total and balance label from the totals in m_cls검색조건, so it must run after the
    ''' ledger load has filled them; n건수 only seeds the count label.
    ''' </summary>
    Private Sub set검색결과(ByVal n건수 As Integer)
        Dim n수금예정액 As Double = 0
        Dim n기본여신한도일수 As Integer

        n기본여신한도일수 = m_여신.여신일수
        lb거래건수.Text = Format(n건수, "#,##0")
        With m_cls검색조건
            lb거래건수.Text = Format(.자료개수, "#,##0")
            lb매출합계금액.Text = format_internal(.누계.합계매출금액)
            lb매입합계금액.Text = format_internal(.누계.합계매입금액)
            lb입금합계금액.Text = format_internal(.누계.합계입금액)
            lb출금합계금액.Text = format_internal(.누계.합계출금액)
            lb카드외상매출잔액.Text = format_internal(.누계.카드외상매출잔액)
            lb외상매출잔액.Text = format_internal(.누계.외상매출잔액)
            lb외상매입잔액.Text = format_internal(.누계.외상매입잔액)
            ' The net trade balance is receivables minus payables: 500,000 − 200,000 = 300,000,
            ' shown in red. A negative result is blue and zero is black.
            n수금예정액 = .누계.외상매출잔액 - .누계.외상매입잔액
            lb외상잔액.Text = format_internal(n수금예정액)
            If n수금예정액 > 0 Then
                lb외상잔액.ForeColor = Color.Red
            ElseIf n수금예정액 < 0 Then
                lb외상잔액.ForeColor = Color.Blue
            Else
                lb외상잔액.ForeColor = Color.Black
            End If


            lb선수금잔액.Text = format_internal(.누계.선수금잔액)
            lb선급금잔액.Text = format_internal(.누계.선급금잔액)
            lb미수금잔액.Text = format_internal(.누계.미수금잔액)
            lb미지급금잔액.Text = format_internal(.누계.미지급금잔액)
            lb대여금잔액.Text = format_internal(.누계.대여금잔액)
            lb차입금잔액.Text = format_internal(.누계.차입금잔액)

            ' Asset-side balances (receivables, prepayments, other receivables, loans) are added
            ' and liability-side ones (payables, advances received, other payables, borrowings)
            ' are subtracted. With receivables 500,000, payables 200,000, advances 50,000 and the
            ' rest zero, the net is 250,000.
            n수금예정액 = (.누계.외상매출잔액 - .누계.외상매입잔액 - .누계.선수금잔액 + .누계.선급금잔액 + .누계.미수금잔액 - .누계.미지급금잔액 + .누계.대여금잔액 - .누계.차입금잔액)
            lb순잔액.Text = format_internal(n수금예정액)

            ' The credit-day limit defaults to m_여신.여신일수 and is replaced by the typed value, read
            ' as a number, only while the checkbox is ticked.
            If chk기본여신한도일수.Checked = True Then
                n기본여신한도일수 = checknull(ed기본여신한도일수.Text, "N")
            End If
            ' Fills m_수금예정액 for this client up to the end date, using the chosen credit-day limit.
            m_cls거래처원장.get수금예정액(.거래처코드, .종료일자, n기본여신한도일수, m_수금예정액)
            n수금예정액 = m_수금예정액.get수금예정액

            ' Cap example: expected 400,000 against a net trade balance of 300,000 shows 300,000;
            ' an expected 100,000 stays as it is.
            If n수금예정액 > (.누계.외상매출잔액 - .누계.외상매입잔액) Then
                '수금예정액은 실채권잔액보다 클수 없다.
                n수금예정액 = .누계.외상매출잔액 - .누계.외상매입잔액
            End If

            lb수금예정액.Text = format_internal(n수금예정액)
            ' The colour follows the uncapped value from m_수금예정액, not the capped figure shown. A
            ' positive raw value gives red even when the shown figure was lowered to a negative
            ' balance.
            If m_수금예정액.get수금예정액 > 0 Then
                lb수금예정액.ForeColor = Color.Red
            ElseIf m_수금예정액.get수금예정액 < 0 Then
                lb수금예정액.ForeColor = Color.RoyalBlue
            Else
                lb수금예정액.ForeColor = Color.Black
            End If

        End With

    End Sub


    ''' <summary>
    ''' Returns True unless no client is chosen, the load reports failure, or an exception occurs. A
    ''' failed load still goes on to fill the totals and the confirmation panel.
    ''' </summary>
    Private Function displaySpread거래처원장() As Boolean
        displaySpread거래처원장 = True
        Try
            Cursor = Cursors.WaitCursor
            init검색결과()
            Dim n건수 As Integer = 0
            Dim dbl매입금액 As Double = 0

            Call get검색조건()

            If Trim(m_cls검색조건.거래처코드 = "") Then
                MsgBox("거래처가 지정되지 않았습니다.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                ed거래처명.Focus()
                ' Exit Function skips the cursor reset at the end, so the cursor is restored here
                ' before leaving.
                Cursor = Cursors.Default
                displaySpread거래처원장 = False
                Exit Function
            End If
            ' Fills the spreadsheet using strFieldArray and the current conditions; n건수 is then
            ' handed to set검색결과.
            If m_cls거래처원장.loadSpread거래처원장(spread거래처원장, strFieldArray, 28, m_cls검색조건, n건수, False) = False Then
                displaySpread거래처원장 = False
            End If

            Call set검색결과(n건수)

            ' The balance-as-of label takes the end-date picker value as text, matching the end
            ' date used for the totals.
            lb잔액기준일자.Text = checknull(dt종료일자.Value, "S")

            Dim str외상잔액확인적요 As String
            Dim str외상잔액확인비고 As String
            ' The confirmation memo and remark strings are shown only when the result is "Y" in
            ' any letter case; otherwise the fields are cleared.
            Dim strResult As String = m_cls거래처원장.get잔액확인여부(m_cls검색조건.거래처코드, m_cls검색조건.종료일자, str외상잔액확인적요, str외상잔액확인비고)
            If strResult.ToUpper = "Y" Then
                chk잔액확인여부.Checked = True
                ' A confirmed balance turns the panel royal blue, an unconfirmed one dark gray,
                ' and the checkbox text stays white in both cases.
                pnl잔액확인.BackColor = Color.RoyalBlue
                chk잔액확인여부.ForeColor = Color.White
                ed외상잔액확인적요.Text = str외상잔액확인적요
                ed외상잔액확인비고.Text = str외상잔액확인비고
            Else
                chk잔액확인여부.Checked = False
                pnl잔액확인.BackColor = Color.DarkGray
                chk잔액확인여부.ForeColor = Color.White
                ed외상잔액확인적요.Text = ""
                ed외상잔액확인비고.Text = ""
            End If
            pnl잔액확인.Visible = True

        Catch ex As Exception
            displaySpread거래처원장 = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
        End Try
        ' Runs after the Try block, so the wait cursor is also cleared after an exception.
        Cursor = Cursors.Default
    End Function
    ''' <summary>
    ''' Returns True only when the ledger display succeeds. Exit Function on failure leaves the
    ''' default False, and an exception shows its text and also returns False.
    ''' </summary>
    Private Function process검색() As Boolean
        Try
            ' Searching counts as activity, so the screensaver start time is reset to now.
            Common.g_작업환경.화면보호기_시작시간 = Date.Now
            If displaySpread거래처원장() = False Then Exit Function
            process검색 = True
            Exit Function

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
        End Try
        process검색 = False
    End Function

    ''' <summary>
    ''' Refreshes only the four trade-balance labels from the client's current totals, without a
    ''' date range. It returns False when the total query fails or throws.
    ''' </summary>
    Private Function display잔액() As Boolean
        Try
            get검색조건()
            m_cls거래처원장.거래처코드 = m_cls검색조건.거래처코드
            If m_cls거래처원장.get현잔액집계() = False Then
                Exit Function
            End If
            With m_cls거래처원장
                ' Receivable balances are debit minus credit (1,000,000 − 600,000 = 400,000). The
                ' payable balance is credit minus debit, because payables grow on the credit side.
                m_외상잔액.외상매출잔액 = .외상매출차변 - .외상매출대변
                m_외상잔액.카드외상매출잔액 = .카드외상매출차변 - .카드외상매출대변
                m_외상잔액.외상매입잔액 = .외상매입대변 - .외상매입차변
            End With
            lb외상매출잔액.Text = format_internal(m_외상잔액.외상매출잔액)
            lb카드외상매출잔액.Text = format_internal(m_외상잔액.카드외상매출잔액)
            lb외상매입잔액.Text = format_internal(m_외상잔액.외상매입잔액)
            lb외상잔액.Text = format_internal(m_외상잔액.외상매출잔액 - m_외상잔액.외상매입잔액)
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Copies one spreadsheet row into m_cls거래처원장 by fixed column index. These indices must match
    ''' the column layout the spreadsheet is loaded with.
    ''' </summary>
    Private Sub getValueSpread거래처원장(ByVal row As Integer)
        Try
            ' The client code and name come from the name box, not the row: part 1 is the code and
            ' part 0 is the name.
            m_cls거래처원장.거래처코드 = getSplitValue(Trim(ed거래처명.Text), 1)
            m_cls거래처원장.거래처명 = getSplitValue(Trim(ed거래처명.Text), 0)

            '거래일자
            Dim str거래일자 As String
            str거래일자 = checknull(spread거래처원장.ActiveSheet.GetValue(row, 0), "S")
            ' An empty date cell becomes 0001-01-01 rather than leaving the previous row's date in
            ' place.
            If str거래일자 <> "" Then
                m_cls거래처원장.거래일자 = Date.Parse(str거래일자)
            Else
                m_cls거래처원장.거래일자 = Date.Parse("0001-01-01")
            End If

            '전표번호
            m_cls거래처원장.전표번호 = checknull(spread거래처원장.ActiveSheet.GetValue(row, 1), "N")
            '전표종류
            Dim words() As String
            Dim strWords As String
            strWords = checknull(spread거래처원장.ActiveSheet.GetValue(row, 3), "S")
            ' The cell holds "name=code", so "매출=11" gives 전표종류 "11" and 전표종류명 "매출". Without an
            ' "=", both stay empty.
            words = strWords.Split(CChar("="))
            m_cls거래처원장.전표종류 = ""
            m_cls거래처원장.전표종류명 = ""
            If UBound(words) >= 1 Then
                m_cls거래처원장.전표종류 = words(1)
                m_cls거래처원장.전표종류명 = words(0)
            End If

            '적요
            m_cls거래처원장.적요 = checknull(spread거래처원장.ActiveSheet.GetValue(row, 5), "S")


            '매입금액
            m_cls거래처원장.매입금액 = checknull(spread거래처원장.ActiveSheet.GetValue(row, 11), "D")


            '외상매출차변
            m_cls거래처원장.외상매출차변 = checknull(spread거래처원장.ActiveSheet.GetValue(row, 14), "D")

            '외상매출대변
            m_cls거래처원장.외상매출대변 = checknull(spread거래처원장.ActiveSheet.GetValue(row, 15), "D")

            '카드외상매출차변
            m_cls거래처원장.카드외상매출차변 = checknull(spread거래처원장.ActiveSheet.GetValue(row, 17), "D")

            '카드외상매출대변
            m_cls거래처원장.카드외상매출대변 = checknull(spread거래처원장.ActiveSheet.GetValue(row, 18), "D")


            '외상매입대변
            m_cls거래처원장.외상매입대변 = checknull(spread거래처원장.ActiveSheet.GetValue(row, 21), "D")

            '외상매입차변
            m_cls거래처원장.외상매입차변 = checknull(spread거래처원장.ActiveSheet.GetValue(row, 20), "D")

            '식별자
            m_cls거래처원장.ID = checknull(spread거래처원장.ActiveSheet.GetValue(row, 26), "N")

        Catch ex As Exception
            ' Errors are only shown, so fields assigned before the failure keep their new values.
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
        End Try
    End Sub


    Private Sub setToolTips()
        Dim tips = Me.ToolTip1
        tips.SetToolTip(llb거래처정보, "선택한 거래처 정보를 조회합니다.")
        tips.SetToolTip(llb계정별원장, "선택한 거래처의 계정별원장을 조회합니다.")
        tips.SetToolTip(ed거래처명, "검색할 문자를 입력하고 엔터키를 눌러" & vbCrLf & _
                             "거래처를 검색합니다.")
        tips.SetToolTip(dt시작일자, "검색할 기간의 시작일자입니다.")
        tips.SetToolTip(dt종료일자, "검색할 기간의 종료일자입니다.")
        tips.SetToolTip(ed검색어, "검색할 문자를 입력하고 엔터키를 눌러" & vbCrLf & "자료를 검색합니다.")
        tips.SetToolTip(chk외상매출, "외상매출금의 발생 및 입금액 표시 여부를 지정합니다.")
        tips.SetToolTip(chk카드외상매출, "카드외상매출금의 발생 및 입금액 표시 여부를 지정합니다.")
        tips.SetToolTip(chk외상매입, "외상매입금의 발생 및 입금액 표시 여부를 지정합니다.")
        tips.SetToolTip(chk잔액분리인쇄, "인쇄작업 시 외상매출금잔액과 외상매입금잔액을" & vbCrLf & _
                                "분리하여 인쇄합니다." & vbCrLf & _
                                "이 항목을 체크하지 않으면 거래별 외상매출금 및" & vbCrLf & _
                                "외상매입금 발생/입금액이 인쇄됩니다.")
        ' Only the local reference is cleared; ToolTip1 keeps the tips it was given.
        tips = Nothing
    End Sub

    Private Sub enableAllButton(ByVal bVal As Boolean)
        ' Tools are looked up by key, so these strings must match the keys defined in
        ' ToolbarsManager.
        Me.ToolbarsManager.Tools("전표조회").SharedProps.Enabled = bVal
        Me.ToolbarsManager.Tools("전표수정").SharedProps.Enabled = bVal
        Me.ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        Me.ToolbarsManager.Tools("인쇄").SharedProps.Enabled = bVal
    End Sub
    ''' <summary>
    ''' All four tools start disabled and each permission enables its own. A deny flag or a missing
    ''' permission record throws, and neither initFirst nor initForms catches it, so the exception
    ''' reaches initForms' caller.
    ''' </summary>
    Private Sub setAuthority()
        enableAllButton(False)
        With m_사용권한
            .화면번호 = getScrId(Me.ScreenId)
            .사용자아이디 = Common.g_작업환경.작업자아이디
            If .read사용권한레코드 Then
                If .have거부권한 Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If
                If .have수정권한 Then
                    Me.ToolbarsManager.Tools("전표수정").SharedProps.Enabled = True
                End If
                If .have조회권한 Then
                    Me.ToolbarsManager.Tools("전표조회").SharedProps.Enabled = True
                End If
                If .have인쇄권한 Then
                    Me.ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    Me.ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
                End If
                ' Full permission enables all four tools whatever the flags above were.
                If .have모든권한 Then
                    enableAllButton(True)
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub

    Private Sub set제목(ByVal str거래처명 As String, ByVal str전화 As String)
        ' The title reads "5310-거래처원장 - (name - phone)" and is passed on to set윈도우제목.
        Me.Text = "5310-거래처원장 - (" & str거래처명 & " - " & str전화 & ")"
        set윈도우제목(Me, Me.Text)
    End Sub

    ''' <summary>
    ''' Defaults differ by key. 품목, 제조사, 누계 and 총액 are ticked when the stored value is empty or
    ''' "true". 잔액분리인쇄 is ticked only on "true". 일계, 월계 and 카드매출입금표시 are cleared only on "false". A
    ''' value such as "yes" therefore leaves the first group unticked and the last group ticked.
    ''' </summary>
    Private Sub loadFormConfig()
        Me.chk품목포함.Checked = False
        Dim strTrue = cls환경설정.getConfigString폴더별("품목포함여부", getScrId(Me.ScreenId))
        If Trim(strTrue) = "" Or Trim(strTrue).ToLower = "true" Then
            Me.chk품목포함.Checked = True
        End If
        Me.chk제조사포함.Checked = False
        strTrue = cls환경설정.getConfigString폴더별("제조사포함여부", getScrId(Me.ScreenId))
        If Trim(strTrue) = "" Or Trim(strTrue).ToLower = "true" Then
            Me.chk제조사포함.Checked = True
        End If

        Me.chk누계인쇄.Checked = False
        strTrue = cls환경설정.getConfigString폴더별("누계인쇄여부", getScrId(Me.ScreenId))
        If Trim(strTrue) = "" Or Trim(strTrue).ToLower = "true" Then
            Me.chk누계인쇄.Checked = True
        End If
        Me.chk총액인쇄.Checked = False
        strTrue = cls환경설정.getConfigString폴더별("총액인쇄여부", getScrId(Me.ScreenId))
        If Trim(strTrue) = "" Or Trim(strTrue).ToLower = "true" Then
            Me.chk총액인쇄.Checked = True
        End If
        Me.chk잔액분리인쇄.Checked = False
        strTrue = cls환경설정.getConfigString폴더별("잔액분리인쇄여부", getScrId(Me.ScreenId))
        If Trim(strTrue).ToLower = "true" Then
            Me.chk잔액분리인쇄.Checked = True
        End If
        Me.chk일계표시.Checked = True
        strTrue = cls환경설정.getConfigString폴더별("일계표시여부", getScrId(Me.ScreenId))

        If Trim(strTrue).ToLower = "false" Then
            Me.chk일계표시.Checked = False
        End If
        Me.chk월계표시.Checked = True
        strTrue = cls환경설정.getConfigString폴더별("월계표시여부", getScrId(Me.ScreenId))
        If Trim(strTrue).ToLower = "false" Then
            Me.chk월계표시.Checked = False
        End If
        Me.chk카드매출입금표시.Checked = True
        strTrue = cls환경설정.getConfigString폴더별("카드매출입금표시", getScrId(Me.ScreenId))
        If Trim(strTrue).ToLower = "false" Then
            Me.chk카드매출입금표시.Checked = False
        End If
        ' The advanced-conditions panel follows its checkbox, which is not among the saved
        ' settings.
        Me.pnl고급조건.Visible = Me.chk고급조건.Checked
    End Sub
    ''' <summary>
    ''' Checked is converted to "True"/"False" text; loading compares it in lower case, so the
    ''' values round-trip. The key names must match those in loadFormConfig.
    ''' </summary>
    Private Sub saveFormConfig()
        cls환경설정.setConfigString폴더별("품목포함여부", Me.chk품목포함.Checked, getScrId(Me.ScreenId))
        cls환경설정.setConfigString폴더별("제조사포함여부", Me.chk제조사포함.Checked, getScrId(Me.ScreenId))
        cls환경설정.setConfigString폴더별("누계인쇄여부", Me.chk누계인쇄.Checked, getScrId(Me.ScreenId))
        cls환경설정.setConfigString폴더별("총액인쇄여부", Me.chk총액인쇄.Checked, getScrId(Me.ScreenId))
        cls환경설정.setConfigString폴더별("잔액분리인쇄여부", Me.chk잔액분리인쇄.Checked, getScrId(Me.ScreenId))
        cls환경설정.setConfigString폴더별("일계표시여부", Me.chk일계표시.Checked, getScrId(Me.ScreenId))
        cls환경설정.setConfigString폴더별("월계표시여부", Me.chk월계표시.Checked, getScrId(Me.ScreenId))
        cls환경설정.setConfigString폴더별("카드매출입금표시", Me.chk카드매출입금표시.Checked, getScrId(Me.ScreenId))
    End Sub

    Private Sub initFirst()
        Call set윈도우제목(Me, Me.ScreenId)
        ' Permissions are checked before any other setup, so a denied user gets the exception
        ' before tooltips, colours or saved settings are applied.
        Call setAuthority()
        Call setToolTips()
        Me.BackColor = Common.g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = Common.g_작업환경.검색조건_배경색상
        pnl고급조건.BackColor = Common.g_작업환경.검색조건_배경색상
        loadFormConfig()
        ' Runs after loadFormConfig so the credit-days box starts enabled exactly when its
        ' checkbox is ticked.
        ed기본여신한도일수.Enabled = chk기본여신한도일수.Checked
    End Sub

    Private Sub initFirst1()
        With UltraPrintDocument1
            ' AddHandler does not check for duplicates, and initForms calls this once.
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
            AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
        End With
    End Sub

    ''' <summary>
    ''' Returns False when dialog setup or the balance display fails. Exceptions from setAuthority
    ''' are not caught here.
    ''' </summary>
    Public Function initForms() As Boolean
        initFirst()
        initFirst1()
        Dim bSuccess As Boolean = True
        initspread거래처원장()
        bSuccess = initDialogItems()
        If bSuccess = False Then
            Return bSuccess
        End If

        bSuccess = display잔액()
        If bSuccess = False Then
            Return bSuccess
        End If

        Return bSuccess
    End Function

    ''' <summary>
    ''' Only the memo is copied back from the ledger object into the dialog.
    ''' </summary>
    Private Sub setValueDialogItems(ByVal 거래처원장 As cls거래처원장)
        ed적요.Text = 거래처원장.적요
    End Sub

End Class
