''' <summary>
''' Shows a journal listing in spread분개장, loaded by cls분개장 from the date range, voucher kind and
''' search word on the form, and offers actions on it: open the voucher under a row in its entry
''' dialog, show that voucher's properties, step through rows whose debit and credit amounts differ,
''' export to Excel, preview and print. Load runs the permission check, print-handler wiring,
''' defaults and spread setup; m_bDoEvents stays False until that all succeeds, so every handler
''' ignores input before then. getSpreadValue fills the shared m_전표 from a row, which the voucher
''' and property actions then read. Printing keeps its row cursor, page number and overflowing cell
''' text in fields that persist across PrintPage calls and are reset in pd1_BeginPrint.
''' </summary>
Public Class JournalForm

    ''' <summary>
    ''' Used as the window title key, as the source for cls공통.getScrId, as the print document name
    ''' and printed title, and as the prefix of the exported Excel file name.
    ''' </summary>
    Public Const SCR_ID As String = "3240-분개장"

    Public m_strCallerID As String = ""

    '출력문서 인쇄관련
    Private Const FSIZE_제목 = 5 'mm
    Private Const FSIZE_거래처 = 3.3 'mm
    Private Const FSIZE_자료타이틀 = 3.3 'mm
    ''' <summary>
    ''' Unlike its neighbours this size is a variable; font자료 is rebuilt from it with the configured
    ''' report font name at the start of each print job.
    ''' </summary>
    Private FSIZE_자료 As Single = 3 'mm
    Private Const FSIZE_거래일자 = 3 'mm
    Private Const FSIZE_상호 = 4 'mm
    Private Const FSIZE_페이지 = 3.3 'mm
    Private Const FSIZE_DEMO = 50 'mm

    ''' <summary>
    ''' Page origin in printer units, taken from the report margins in pd1_BeginPrint; every
    ''' position on the page is an offset from it.
    ''' </summary>
    Private base_x As Integer = 0, base_y As Integer = 0
    ''' <summary>
    ''' current_row is the next spread row to print and carries over from one PrintPage call to the
    ''' next; start_y and end_y bound the data area, data_step is one text line's height, and
    ''' page_no counts pages including skipped ones.
    ''' </summary>
    Private current_row As Integer = 0, start_y As Integer, end_y As Integer, data_step As Integer, page_no As Integer = 0
    Private pen As New Pen(Color.Black)
    Private font제목 As New Font("굴림", FSIZE_제목, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
    Private font거래처 As New Font("돋움", FSIZE_거래처, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font자료타이틀 As New Font("굴림", FSIZE_자료타이틀, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font자료 As Font
    Private font거래일자 As New Font("돋움", FSIZE_거래일자, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font상호 As New Font("돋움", FSIZE_상호, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font페이지 As New Font("돋움", FSIZE_페이지, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private fontDemo As New Font("굴림", FSIZE_DEMO, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private brush As New SolidBrush(Color.Black)
    Private lgBrush As New SolidBrush(Color.LightGray)
    ''' <summary>
    ''' Replaced by a light gray brush in pd1_PrintPage when the page settings are not in color.
    ''' </summary>
    Private demoBrush As New SolidBrush(Color.LightPink)
    Const 행자료_개수 = 20
    ''' <summary>
    ''' With an upper bound of 20 this array has 21 slots, but PrintPage only uses indices 0 to 8,
    ''' one per printed column. A non-empty slot holds the rest of a wrapped cell that ran past the
    ''' bottom of the previous page and is printed first on the next page.
    ''' </summary>
    Private str행자료(행자료_개수) As String

    ''' <summary>
    ''' Every column is set to locked text first, then columns 7 and 8 (debit and credit amounts)
    ''' are switched to numeric cells. Columns 0, 1, 2, 4 and 5 merge adjacent cells with equal
    ''' values, so a voucher spanning several rows shows its date, number, kind, 거래처 and 적요 once.
    ''' </summary>
    Private Sub initSpread()
        Dim Text셀타입 As New FarPoint.Win.Spread.CellType.TextCellType
        Dim Number셀타입 As New FarPoint.Win.Spread.CellType.NumberCellType
        cls공통.setNumCellValue(Number셀타입, 0)
        Me.spread분개장.ActiveSheet.RowHeader.DefaultStyle.CellType = Text셀타입

        With spread분개장.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            For i As Integer = 0 To spread분개장.ActiveSheet.ColumnCount - 1
                .Columns(i).CellType = Text셀타입
                .Columns(i).Locked = True
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            .Columns(7).CellType = Number셀타입
            .Columns(8).CellType = Number셀타입

            .Columns(0).MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.Always
            .Columns(1).MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.Always
            .Columns(2).MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.Always
            .Columns(4).MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.Always
            .Columns(5).MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.Always
        End With

        Call cls공통.spread키재정의(spread분개장, False)
    End Sub
    ''' <summary>
    ''' Both date pickers start on g_작업환경.작업일자, so the first search covers a single day; combo index
    ''' 0 is the entry that get검색조건 turns into no kind filter when its value is "0".
    ''' </summary>
    Private Sub initFirst()
        Call cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

        dt시작일자.Value = g_작업환경.작업일자
        dt종료일자.Value = g_작업환경.작업일자
        ucb전표종류.SelectedIndex = 0
    End Sub
    Private Sub initDialogItems()
        ed검색어.Text = ""
        ed자료개수.Text = ""
    End Sub
    ''' <summary>
    ''' Only the Excel export and print tools are switched here; other toolbar tools keep whatever
    ''' state they already have.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        ToolbarsManager.Tools.Item("엑셀파일로저장").SharedProps.Enabled = bVal
        ToolbarsManager.Tools.Item("인쇄").SharedProps.Enabled = bVal
    End Sub
    ''' <summary>
    ''' Both buttons start disabled and are re-enabled only when the permission record grants 인쇄 or
    ''' 모든 rights. A missing record or a 거부 right throws, and the exception reaches frm3240_Load,
    ''' which marks the form as failed and closes it.
    ''' </summary>
    Private Sub setAuthority()
        enableAllButton(False)

        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드() = True Then
                If .have거부권한 = True Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                If .have인쇄권한 = True Then
                    ToolbarsManager.Tools.Item("엑셀파일로저장").SharedProps.Enabled = True
                    ToolbarsManager.Tools.Item("인쇄").SharedProps.Enabled = True
                End If

                If .have모든권한 = True Then
                    enableAllButton(True)
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Hooks the print-document events to this form's handlers; run once per Load through
    ''' initForms.
    ''' </summary>
    Private Sub initFirst1()
        With UltraPrintDocument1
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
            AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
        End With
    End Sub

    ''' <summary>
    ''' setAuthority runs first, so a permission exception stops initialisation before any other
    ''' setup. The function itself always returns True; failure is reported only by an exception.
    ''' </summary>
    Private Function initForms() As Boolean
        Const FNAME As String = "initForms"

        Dim rtn As Boolean = True

        Call setAuthority()
        Call initFirst1()
        Call initFirst()
        Call initSpread()
        Call initDialogItems()

        Return rtn
    End Function

    Private m_분개장 As New cls분개장
    Private m_전표 As New cls전표("")
    Private m_사용권한 As New cls사용권한("")

    Private m_bDoEvents As Boolean = False
    Private m_검색행번호 As Integer = 0
    ''' <summary>
    ''' Copies the on-screen search conditions into the given cls분개장 before loading; a voucher-kind
    ''' value of "0" becomes an empty string, meaning no kind filter.
    ''' </summary>
    Private Sub get검색조건(ByRef 분개장 As cls분개장)
        Const FNAME As String = ".get검색조건 "

        With 분개장
            .시작일자 = dt시작일자.Value
            .종료일자 = dt종료일자.Value
            .전표종류 = Trim(ucb전표종류.Value)
            If .전표종류 = "0" Then .전표종류 = ""
            .검색어 = ed검색어.Text
        End With
    End Sub
    ''' <summary>
    ''' Lets the debit/credit mismatch scan keep going; the stop menu item clears it and only the
    ''' start menu item sets it back to True.
    ''' </summary>
    Private m_b차대변합계불일치검색여부 As Boolean = True
    ''' <summary>
    ''' When b불일치검색 is True it is handed to loadSpread분개장 for the batch mismatch search; otherwise a
    ''' normal search runs. The progress bar is created in the status bar for the load and hidden
    ''' once it returns.
    ''' </summary>
    Private Sub process검색(Optional ByVal b불일치검색 As Boolean = False)
        Const FNAME As String = ".process검색 "

        Dim rtn As Boolean = True
        Try
            g_작업환경.화면보호기_시작시간 = Date.Now
            Me.Cursor = Cursors.WaitCursor
            ''''''''''''''''''''''''''''''''''''''
            Dim pb As ProgressBar = cls공통.newProgressBar(StatusInfoBar)
            StatusInfoBar.Refresh()
            '''''''''''''''''''''''''''''''''''''
            Call get검색조건(m_분개장)
            ' Fills the spread from the conditions just copied into m_분개장; its result decides
            ' whether the hit count box is filled or cleared below.
            rtn = m_분개장.loadSpread분개장(SCR_ID, spread분개장, pb, b불일치검색, False)
            pb.Visible = False

        Catch ex As Exception
            rtn = False
            Me.Cursor = Cursors.Default
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally

        End Try

        If rtn Then
            ' Shows the count kept by m_분개장 with thousands separators; printing later reads this
            ' text back into its header line.
            ed자료개수.Text = Format(m_분개장.자료개수, "#,###")
        Else
            ed자료개수.Text = ""
        End If

        StatusInfoBar.Refresh()
        If spread분개장.ActiveSheet.RowCount > 0 Then
            spread분개장.Focus()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the voucher's entry screen by kind: 입금 and 출금 use modal Dialog2110, the listed stock
    ''' and sales kinds use modal Dialog2120, and 사업장입고/출고, 대체 and 계좌이체 open new modeless forms. For
    ''' 추가 the voucher number passed is 0, otherwise the number held in m_전표. Any other kind throws,
    ''' and callers show the error.
    ''' </summary>
    Private Sub process전표(ByVal str전표종류 As String, ByVal str작업종류 As String)
        Const FNAME As String = ".process전표"

        Select Case str전표종류
            Case cls전표종류.입금, cls전표종류.출금
                If Dialog.EnsureDialog2110() = False Then Exit Sub
                ' Puts the dialog's bottom-right corner on this form's bottom-right corner; with
                ' the form at X 100, width 1000 and a dialog 600 wide, X becomes 500.
                Dim pos As New Point(Me.Location.X + Me.Size.Width - Dialog.Dialog2110.Size.Width, Me.Location.Y + Me.Size.Height - Dialog.Dialog2110.Size.Height)
                Dialog.Dialog2110.Location = pos
                Dialog.Dialog2110.Text = "2110-입출금거래 " & str작업종류
                Dialog.Dialog2110.m_거래일자 = m_전표.거래일자
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        Dialog.Dialog2110.m_전표번호 = 0
                    Case Else
                        Dialog.Dialog2110.m_전표번호 = m_전표.전표번호
                End Select
                Dialog.Dialog2110.m_str전표종류 = str전표종류
                Dialog.Dialog2110.m_str작업종류 = str작업종류
                Dialog.Dialog2110.m_strCallerID = cls공통.getScrId(SCR_ID)
                ' ShowDialog cannot be called on a form that is already visible, so a visible
                ' dialog is hidden first; a dialog opened from hidden is disposed once it closes.
                If Dialog.Dialog2110.Visible = False Then
                    Dialog.Dialog2110.ShowDialog()
                    Dialog.Dialog2110.Dispose()
                Else
                    Dialog.Dialog2110.Visible = False
                    Dialog.Dialog2110.ShowDialog()
                End If
            Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.데모수탁, cls전표종류.데모위탁, cls전표종류.판매수탁, _
                cls전표종류.판매위탁, cls전표종류.재고조정, cls전표종류.재고이동, cls전표종류.자체소모, cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체, cls전표종류.정상품전환
                If Dialog.EnsureDialog2120() = False Then Exit Sub
                Dialog.Dialog2120.Text = "2120-매입/매출전표 " & str작업종류
                Dialog.Dialog2120.m_거래일자 = m_전표.거래일자
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        Dialog.Dialog2120.m_전표번호 = 0
                    Case Else
                        Dialog.Dialog2120.m_전표번호 = m_전표.전표번호
                End Select
                Dialog.Dialog2120.m_str전표종류 = str전표종류
                Dialog.Dialog2120.m_str작업종류 = str작업종류
                Dialog.Dialog2120.m_strCallerID = cls공통.getScrId(SCR_ID)
                If Dialog.Dialog2120.Visible = False Then
                    Dialog.Dialog2120.ShowDialog()
                    Dialog.Dialog2120.Dispose()
                Else
                    Dialog.Dialog2120.Visible = False
                    Dialog.Dialog2120.ShowDialog()
                End If
            Case cls전표종류.사업장입고, cls전표종류.사업장출고
                ' A fresh form each call, centred horizontally: with Left 100, Width 1000 and a
                ' dialog 600 wide, Left becomes 300. Top is shifted by the height difference, so
                ' both forms' bottom edges line up.
                Dim dlg새창 As New InterBranchEntryForm
                With dlg새창
                    .Left = Me.Left + (Me.Width - .Width) / 2
                    .Top = Me.Top + (Me.Height - .Height)
                End With
                dlg새창.Text = "2140-사업장간 입고/출고 " & str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        dlg새창.m_거래일자 = m_전표.거래일자
                        dlg새창.m_전표번호 = 0
                    Case Else
                        dlg새창.m_거래일자 = m_전표.거래일자
                        dlg새창.m_전표번호 = m_전표.전표번호
                End Select
                dlg새창.m_str전표종류 = m_전표.전표종류
                dlg새창.m_str작업종류 = str작업종류
                dlg새창.m_strCallerID = cls공통.getScrId(SCR_ID)
                If dlg새창.Visible = False Then
                    dlg새창.Show()
                Else
                    dlg새창.BringToFront()
                    dlg새창.initForms()
                    dlg새창.Focus()
                End If
                dlg새창.Activate()
            Case cls전표종류.대체
                Dim dlg새창 As New TransferVoucherForm
                With dlg새창
                    .Left = Me.Left + (Me.Width - .Width) / 2
                    .Top = Me.Top + (Me.Height - .Height)
                End With
                dlg새창.Text = "2130-대체전표 " & str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        dlg새창.m_거래일자 = m_전표.거래일자
                        dlg새창.m_전표번호 = 0
                    Case Else
                        dlg새창.m_거래일자 = m_전표.거래일자
                        dlg새창.m_전표번호 = m_전표.전표번호
                End Select
                dlg새창.m_str전표종류 = m_전표.전표종류
                dlg새창.m_str작업종류 = str작업종류
                dlg새창.m_strCallerID = cls공통.getScrId(SCR_ID)
                If dlg새창.Visible = False Then
                    dlg새창.Show()
                Else
                    dlg새창.BringToFront()
                    dlg새창.initForms()
                    dlg새창.Focus()
                End If
                dlg새창.Activate()
            Case cls전표종류.계좌이체
                Dim dlg새창 As New BankTransferForm
                With dlg새창
                    .Left = Me.Left + (Me.Width - .Width) / 2
                    .Top = Me.Top + (Me.Height - .Height)
                End With
                dlg새창.Text = "2115-입출금전표 " & str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        dlg새창.m_거래일자 = m_전표.거래일자
                        dlg새창.m_전표번호 = 0
                    Case Else
                        dlg새창.m_거래일자 = m_전표.거래일자
                        dlg새창.m_전표번호 = m_전표.전표번호
                End Select
                dlg새창.m_str전표종류 = m_전표.전표종류
                dlg새창.m_str작업종류 = str작업종류
                dlg새창.m_strCallerID = cls공통.getScrId(SCR_ID)
                If dlg새창.Visible = False Then
                    dlg새창.Show()
                Else
                    dlg새창.BringToFront()
                    dlg새창.initForms()
                    dlg새창.Focus()
                End If
                dlg새창.Activate()
            Case Else
                Throw New Exception("[" & str전표종류 & "]는 알수 없는 전표종류입니다.")
        End Select
    End Sub
    ''' <summary>
    ''' Loads the voucher under a row into m_전표: the given row, or the active row when arow is -1.
    ''' 전표번호 is left at 0 when the sheet is empty, the row is past the end, the date cell is blank,
    ''' or get전표레코드 finds no record, and callers test it for 0 before acting.
    ''' </summary>
    Private Sub getSpreadValue(Optional ByVal arow As Integer = -1)
        '0 : 거래일자        = str
        '1 : 전표번호        = str(2자리)
        '2 : 전표종류        = str전표종류(입/출/대) str전표종류(매입/매출) str전표종류(재고조정)
        '3 : 표시종류(예약)  = str
        '4 : 거래처          = str
        '5 : 적요(계좌)      = str
        '6 : 차변계정        = str
        '7 : 차변금액        = int
        '8 : 대변금액        = int
        '9 : 대변계정        = str
        '10: 비고(사업자번호) = str
        '11: 폐기여부        = str
        Dim row As Integer : If arow <> -1 Then row = arow
        m_전표.전표번호 = 0
        With spread분개장.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
            If arow = -1 Then row = .ActiveRowIndex
            If row >= .RowCount Then Exit Sub

            Dim str거래일자 As String = Trim(cls공통.checknull(.Cells(row, 0).Text, "S"))
            If str거래일자 = "" Then Exit Sub
            ' Date.Parse throws on text that is not a date; both callers catch this and show the
            ' error.
            m_전표.거래일자 = Date.Parse(str거래일자)

            ' Column 1 holds the voucher number; together with the date just parsed it identifies
            ' the record to load.
            m_전표.전표번호 = CInt(cls공통.checknull(.Cells(row, 1).Text, "N")) '전표번호
            If m_전표.get전표레코드(m_전표) = False Then
                m_전표.전표번호 = 0
            End If
        End With
    End Sub
    ''' <summary>
    ''' Reached from the toolbar, the context menu and the Space key; it does nothing while the 전표조회
    ''' tool is disabled, even if the key or menu is used.
    ''' </summary>
    Private Sub process전표조회()
        Const FNAME As String = ".process전표조회 "

        Try
            If ToolbarsManager.Tools.Item("전표조회").SharedProps.Enabled = False Then Exit Sub
            Call getSpreadValue()

            If m_전표.전표번호 = 0 Then Exit Sub

            Call process전표(m_전표.전표종류, DatabaseManager.cls작업종류.조회)
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Copies the loaded voucher's register, edit, previous, related and void details into the
    ''' modeless Dialog2101 and refreshes it with 속성표시. It is shown only if hidden, so repeated
    ''' calls from LeaveCell update the open dialog in place.
    ''' </summary>
    Private Sub process속성조회(Optional ByVal row As Integer = -1)
        Const FNAME As String = ".process속성조회 "

        Try
            If ToolbarsManager.Tools.Item("전표조회").SharedProps.Enabled = False Then Exit Sub
            Call getSpreadValue(row)

            If m_전표.전표번호 = 0 Then Exit Sub
            If Dialog.EnsureDialog2101() = False Then Exit Sub
            With m_전표
                Dialog.Dialog2101.m_거래일자 = .거래일자
                Dialog.Dialog2101.m_전표번호 = .전표번호
                Dialog.Dialog2101.m_전표종류 = .전표종류
                Dialog.Dialog2101.m_거래처명 = .거래처명
                Dialog.Dialog2101.m_거래처코드 = .거래처코드
                Dialog.Dialog2101.m_등록일자 = .등록일자
                Dialog.Dialog2101.m_등록자 = .등록자
                Dialog.Dialog2101.m_수정일자 = .최종수정일자
                Dialog.Dialog2101.m_수정자 = .최종수정자
                Dialog.Dialog2101.m_이전거래일자 = .이전거래일자
                Dialog.Dialog2101.m_이전전표번호 = .이전전표번호
                Dialog.Dialog2101.m_이전전표종류 = .이전전표종류
                Dialog.Dialog2101.m_관련일자 = .관련일자
                Dialog.Dialog2101.m_관련전표번호 = .관련전표번호
                Dialog.Dialog2101.m_관련전표종류 = .관련전표종류
                Dialog.Dialog2101.m_폐기여부 = .폐기여부
                Dialog.Dialog2101.m_폐기일자 = .폐기일자
                Dialog.Dialog2101.m_폐기자 = .폐기자
                Dialog.Dialog2101.m_비고 = .비고
                Dialog.Dialog2101.m_적요 = .적요
                If Dialog.Dialog2101.Visible = False Then
                    Dialog.Dialog2101.Show()
                End If
                Dialog.Dialog2101.속성표시()
            End With

        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally

        End Try
    End Sub
    Private Sub process차대변합계불일치검색_중단()
        m_b차대변합계불일치검색여부 = False
    End Sub

    ''' <summary>
    ''' Scans from m_검색행번호 for the next row whose date cell is blank and whose debit and credit
    ''' amounts differ, selects it, paints it red and stops. For example, with rows 0 to 9 and a
    ''' mismatch on row 4, row 4 becomes active and the next start is 5; a later call that finds
    ''' nothing through row 9 ends with i at 10, which wraps the start back to 0.
    ''' </summary>
    Private Sub process차대변합계불일치검색()
        Const FNAME As String = ".process차대변합계불일치검색 "
        If spread분개장.ActiveSheet.RowCount <= 0 Then Exit Sub

        Try
            With spread분개장.ActiveSheet
                Dim i As Integer = m_검색행번호
                While i < .RowCount
                    '0: 거래일자 = str
                    Dim str거래일자 As String = cls공통.checknull(.Cells(i, 0).Text, "S")
                    If Trim(str거래일자) = "" Then
                        '7 : 차변금액 - Debit
                        '8 : 대변금액 - Credit
                        Dim d차변금액, d대변금액 As Double
                        d차변금액 = CDbl(cls공통.checknull(.Cells(i, 7).Text, "D"))
                        d대변금액 = CDbl(cls공통.checknull(.Cells(i, 8).Text, "D"))

                        If d차변금액 <> d대변금액 Then
                            .ActiveRowIndex = i
                            .Rows(i).ForeColor = Color.Red
                            ' Lets the spread repaint the new active row and red colour before the
                            ' handler returns.
                            System.Windows.Forms.Application.DoEvents()
                            i += 1
                            Exit While
                        End If
                    End If
                    i += 1
                    ' Checked after each row that is not a hit, so with the flag cleared a call
                    ' examines a single row and saves its position.
                    If m_b차대변합계불일치검색여부 = False Then Exit While
                End While
                If i >= .RowCount Then
                    i = 0
                End If
                m_검색행번호 = i
            End With

        Catch ex As Exception
            ' After any error the next continue call starts from the first row again.
            m_검색행번호 = 0
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Export requires the enabled tool and a valid authentication key; the message differs between
    ''' an empty key and a key that fails validation. The file goes to the output folder, named from
    ''' SCR_ID, the search dates and the current date and time, with the time written as two-digit
    ''' hour, minute and second separated by dots.
    ''' </summary>
    Private Sub process엑셀파일로저장()
        Const FNAME As String = ".process엑셀파일로저장 "
        Try
            If ToolbarsManager.Tools.Item("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub

            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                Dim 메세지 As String
                If g_작업환경.인증키 = "" Then
                    메세지 = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." _
                    & vbCrLf & "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    메세지 = "잘못된 인증키입니다." & vbCrLf _
                        & "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(메세지)
            End If

            Dim i As Integer

            Dim path As String = cls작업환경.출력문서폴더 & "\" _
            & SCR_ID & "_" _
            & dt시작일자.Value.ToShortDateString & "-" & dt종료일자.Value.ToShortDateString _
            & "_" & Date.Now.ToShortDateString _
            & "_" & Format(Date.Now.Hour, "00") & "." & Format(Date.Now.Minute, "00") & "." & Format(Date.Now.Second, "00") & ".xls"

            With spread분개장
                For i = 0 To spread분개장.Sheets.Count - 1
                    ' Protection is switched off on every sheet before the export and is not
                    ' switched back on afterwards.
                    .Sheets(i).Protect = False
                Next
            End With

            ' Only custom column headers are written with the data; errors here are shown through
            ' MsgBox with the full exception text rather than disErrMsg.
            spread분개장.SaveExcel(path, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' The Function returns Integer, so cls작업환경.mm2punit's result is rounded to whole printer
    ''' units; positions built from several calls can differ slightly from one conversion of the
    ''' sum.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        Return cls작업환경.mm2punit(mm)
    End Function

    Private Function unit2mm(ByVal unit As Double) As Integer
        Return cls작업환경.punit2mm(unit)
    End Function

    ''' <summary>
    ''' Runs at the start of every print or preview job, so each job starts at page 1 and row 0 with
    ''' no carried-over text and the current report font settings.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        With g_작업환경
            base_x = mm2unit(.일반보고서_여백_왼쪽)
            base_y = mm2unit(.일반보고서_여백_위쪽)
        End With
        page_no = 1
        current_row = 0
        font자료 = New Font(g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)
        For i As Integer = 0 To 행자료_개수 - 1
            str행자료(i) = ""
        Next
    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

    End Sub

    Private Sub pd1_QueryPageSettings(ByVal Sender As System.Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
    End Sub

    ''' <summary>
    ''' Lays out one page: a centred title, the filter summary on the left and the period on the
    ''' right, a ruled column header, data rows from current_row until the data area fills, then a
    ''' footer with the company name and product, version, time and page number. Pages before
    ''' FromPage are laid out and cleared on the same sheet so that current_row advances past their
    ''' rows.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Const FNAME As String = ".pd1_PrintPage "
        Dim print_range As System.Drawing.Printing.PrintRange = e.PageSettings.PrinterSettings.PrintRange
        Dim start_page, end_page As Integer
        ' FromPage and ToPage are only consulted when the print range is SomePages.
        start_page = e.PageSettings.PrinterSettings.FromPage
        end_page = e.PageSettings.PrinterSettings.ToPage
        If Not e.PageSettings.Color Then
            demoBrush = New SolidBrush(Color.LightGray)
        End If
' Target of the jump at the end that lays out the next page on this same Graphics when the current
' one falls before the first requested page.
NEXT_PAGE:
        e.Graphics.Clear(Color.White)
        With spread분개장.ActiveSheet
            ' VB's And binds tighter than Or, so this reads: (all pages, or some pages with
            ' page_no not beyond ToPage) and rows remain. Otherwise nothing is drawn and only
            ' HasMorePages is decided.
            If (print_range = System.Drawing.Printing.PrintRange.AllPages _
                Or print_range = System.Drawing.Printing.PrintRange.SomePages And page_no <= end_page) _
                And current_row < .RowCount Then
                ' The usable area is fixed just below at 195 mm wide and 263 mm high from the
                ' margin origin, whatever paper size the printer reports.
                Dim 출력가능넓이, 출력가능높이 As Double
                Dim sz As SizeF
                Dim str As String, strsub As String       '문자열 변수
                Dim pos_x, pos_y, wid, end_x, ht, row_y As Single
                Dim str컬럼명() As String
                Dim cx_end(), cx() As Double
                Dim i, j, k, line_count, row_end_y As Integer
                Dim chk, used_row As Boolean
                Dim font자료작업용 As Font

                '출력가능 넓이, 높이(mm)
                출력가능넓이 = 195 : 출력가능높이 = 263

                '제목
                pos_x = base_x + mm2unit(출력가능넓이 / 2)
                pos_y = base_y + mm2unit(1)
                wid = pos_x : ht = pos_y
                sz = e.Graphics.MeasureString(SCR_ID, font제목)
                ' Centres the title: pos_x is the middle of the usable width and half the measured
                ' title width is subtracted.
                wid = pos_x - sz.Width / 2
                e.Graphics.DrawString(SCR_ID, font제목, brush, wid, ht)

                '검색어
                pos_x = base_x + mm2unit(1)
                pos_y = base_y + mm2unit(10)
                wid = pos_x : ht = pos_y
                str = ""
                ' Joins the kind filter and search word with ", " when present; the record count
                ' from ed자료개수 is always appended last.
                If Trim(ucb전표종류.Text) <> "" Then
                    If str <> "" Then str += ", "
                    str += "전표종류: " & ucb전표종류.Text
                End If
                If m_분개장.검색어 <> "" Then
                    If str <> "" Then str += ", "
                    str += "검색어: " & m_분개장.검색어
                End If
                If str <> "" Then str += ", "
                str += "자료개수: " & ed자료개수.Text & "개"
                e.Graphics.DrawString(str, font거래처, brush, wid, ht)

                '검색기간
                str = "기간: " & Me.m_분개장.시작일자.ToShortDateString & "부터"
                str += " " & Me.m_분개장.종료일자.ToShortDateString & "까지"
                sz = e.Graphics.MeasureString(str, font거래처)
                ' Right-aligns the period: its measured width is subtracted from the right edge of
                ' the usable width.
                wid = (base_x + mm2unit(출력가능넓이)) - sz.Width
                e.Graphics.DrawString(str, font거래처, brush, wid, ht)

                '컬럼명
                ht += mm2unit(FSIZE_거래처)
                ht += mm2unit(0.5)
                wid = base_x
                end_x = wid + mm2unit(출력가능넓이)
                row_y = ht
                e.Graphics.DrawLine(pen, wid, ht, end_x, row_y)
                ht += mm2unit(1)
                str컬럼명 = New String() {"거래일자", "번호", "종류", "거래처", "차변계정", "대변계정", "적요", "차변금액", "대변금액"}
                ' Column boundaries in mm from the left margin. cx_end holds right edges and cx
                ' left edges, so 거래처 spans 40 to 68 mm; the two amounts are right-aligned at 174
                ' and 194 mm.
                cx_end = New Double() {20, 29, 40, 68, 84, 100, 154, 174, 194}
                ' cx has one entry fewer than cx_end because the amount columns only need a right
                ' edge; text column k spans cx(k) to cx(k+1), so column 6 ends at 154.
                cx = New Double() {0, 20, 29, 40, 68, 84, 100, 154}
                For j = 0 To UBound(cx_end)
                    str = str컬럼명(j)
                    Select Case j + 1
                        Case 1, 2, 3, 4, 5, 6, 7
                            wid = base_x + mm2unit(cx(j))
                            If j = 0 Then
                                wid += mm2unit(1)
                            End If
                        Case Else
                            sz = e.Graphics.MeasureString(str, font자료타이틀)
                            wid = base_x + mm2unit(cx_end(j)) - sz.Width
                    End Select
                    e.Graphics.DrawString(str, font자료타이틀, brush, wid, ht)
                Next
                ht += mm2unit(FSIZE_자료타이틀)
                ht += mm2unit(1)
                row_y = ht
                wid = base_x
                e.Graphics.DrawLine(pen, wid, ht, end_x, row_y)
                ht += mm2unit(0.5)

                start_y = ht
                end_y = base_y + mm2unit(출력가능높이)
                data_step = mm2unit(FSIZE_자료 + 0.5)
                ' Counts whole text lines that fit, then moves end_y up to an exact multiple of
                ' data_step; with 1000 units available and a 35-unit step, 28 lines fit and end_y
                ' sits 980 units below start_y.
                line_count = (end_y - start_y) \ data_step
                end_y = start_y + line_count * data_step

                wid = base_x
                ht = end_y
                end_x = base_x + mm2unit(출력가능넓이)
                row_y = ht
                ' The bottom rule is drawn on the snapped end_y before the rows, and the footer
                ' goes just beneath it.
                e.Graphics.DrawLine(pen, wid, ht, end_x, row_y)
                ht += mm2unit(0.5)

                '상호
                wid = base_x + mm2unit(1)
                str = g_작업환경.회사정보.상호
                ' When the authentication key fails or the first three characters of the business
                ' number equal cls환경설정.getZero3, str is replaced by the string from
                ' GetDecodedManSangTable, drawn twice in the large demo font; that same string
                ' then stands in for the company name in the footer.
                If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3 Then
                    str = cls환경설정.GetDecodedManSangTable
                    e.Graphics.DrawString(str, fontDemo, demoBrush, base_x, base_y + 1169 / 4)
                    e.Graphics.DrawString(str, fontDemo, demoBrush, base_x, base_y + 1169 * 3 / 4)
                End If
                e.Graphics.DrawString(str, font상호, brush, wid, ht)
                'Page No
                wid = base_x + mm2unit(출력가능넓이)
                str = Application.ProductName & "(" & Application.ProductVersion & ")"
                ' The "u" format gives date and time in sortable form ending in Z; the Z is
                ' removed, and the time is local since Date.Now is not converted.
                str = str & "  " & Date.Now.ToString("u").Replace("Z", "") _
                & "  Page: " & Format(page_no, "#,##0")
                sz = e.Graphics.MeasureString(str, font페이지)
                wid -= sz.Width
                e.Graphics.DrawString(str, font페이지, brush, wid, ht)
                'end: 컬럼명
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                '""""""""""  자료출력 ''""""""""""""
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                pos_x = base_x + mm2unit(1)
                pos_y = start_y
                i = 0
                ' end_y was snapped to a whole number of steps, so this division comes out exact
                ' and matches the count computed above.
                line_count = (end_y - start_y) / data_step
                ht = pos_y
                While i < line_count
                    If current_row >= .RowCount Then Exit While
                    row_y = ht
                    row_end_y = ht
                    chk = False : used_row = False
                    ' If any column still holds text carried over from the last page, this row
                    ' prints only that text; no cells are read and no amounts are drawn for it.
                    For k = 0 To UBound(cx_end)
                        If str행자료(k) <> "" Then
                            '전 행의 자료 출력
                            used_row = True : Exit For
                        End If
                    Next
                    For k = 0 To UBound(cx_end)
                        ht = row_y
                        ' Every column uses the report data font except the date column, which
                        ' switches to font거래일자.
                        font자료작업용 = font자료
                        Select Case k + 1
                            Case 1, 2, 3, 4, 5, 6, 7
                                wid = base_x + mm2unit(cx(k))
                                end_x = base_x + mm2unit(cx(k + 1))
                                If str행자료(k) <> "" Then
                                    str = str행자료(k)
                                Else
                                    str = ""
                                    If used_row = False Then
                                        Select Case k + 1
                                            Case 1
                                                '거래일자
                                                str = Trim(cls공통.checknull(.Cells(current_row, 0).Text, "S"))
                                                font자료작업용 = font거래일자
                                            Case 2
                                                '전표번호
                                                str = Trim(cls공통.checknull(.Cells(current_row, 1).Text, "S"))
                                            ' getSplitValue with index 0 takes the first part of
                                            ' the cell text; the same is done for both account
                                            ' columns.
                                            Case 3
                                                '전표종류
                                                str = cls공통.getSplitValue(Trim(cls공통.checknull(.Cells(current_row, 2).Text, "S")), 0)
                                            Case 4
                                                '거래처
                                                str = Trim(cls공통.checknull(.Cells(current_row, 4).Text, "S"))
                                            Case 5
                                                '차변계정
                                                str = cls공통.getSplitValue(Trim(cls공통.checknull(.Cells(current_row, 6).Text, "S")), 0)
                                            Case 6
                                                '대변계정
                                                str = cls공통.getSplitValue(Trim(cls공통.checknull(.Cells(current_row, 9).Text, "S")), 0)
                                            Case 7
                                                '적요
                                                str = Trim(cls공통.checknull(.Cells(current_row, 5).Text, "S"))
                                                ' For rows whose voucher number is 0, column 10's
                                                ' text is appended to 적요 after a slash.
                                                If CInt(cls공통.checknull(.Cells(current_row, 1).Text, "N")) = 0 Then
                                                    str += "/" & Trim(cls공통.checknull(.Cells(current_row, 10).Text, "S"))
                                                End If
                                        End Select
                                    End If
                                End If
                                ' Wraps text to the column width: when it is too wide, a prefix
                                ' grows one character at a time until it overflows, the first j-1
                                ' characters are drawn and the rest continues one data_step lower.
                                ' If the next line would reach end_y, the rest is saved in
                                ' str행자료(k) and chk ends the page after this row.
                                Do
                                    sz = e.Graphics.MeasureString(str, font자료작업용)

                                    strsub = ""
                                    If sz.Width > end_x - wid Then
                                        For j = 1 To str.Length
                                            strsub += Mid(str, j, 1)
                                            sz = e.Graphics.MeasureString(strsub, font자료작업용)
                                            If sz.Width > end_x - wid Then
                                                strsub = Mid(str, j)
                                                str = Mid(str, 1, j - 1)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    e.Graphics.DrawString(str, font자료작업용, brush, wid, ht)
                                    If strsub = "" Then
                                        str행자료(k) = ""
                                        Exit Do
                                    Else
                                        ht += data_step
                                        If ht >= end_y Then
                                            str행자료(k) = strsub
                                            chk = True
                                            Exit Do
                                        End If
                                        str = strsub
                                    End If
                                Loop
                            Case Else
                                If used_row = False Then
                                    Select Case k + 1
                                        Case 8
                                            '차변금액
                                            str = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(current_row, 7).Text, "D")))
                                        Case 9
                                            '대변금액
                                            str = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(current_row, 8).Text, "D")))
                                    End Select
                                    sz = e.Graphics.MeasureString(str, font자료작업용)
                                    wid = base_x + mm2unit(cx_end(k)) - sz.Width
                                    end_x = base_x + mm2unit(cx_end(k))
                                    e.Graphics.DrawString(str, font자료작업용, brush, wid, ht)
                                End If
                        End Select
                        ' Keeps the deepest line reached by any column, so the next row starts
                        ' below the tallest wrapped cell.
                        If ht > row_end_y Then
                            row_end_y = ht
                        End If
                    Next
                    ' current_row is not advanced here, so the next page resumes the same row and
                    ' prints its carried-over text.
                    If chk Then
                        Exit While
                    End If
                    i += 1
                    current_row += 1
                    ht = row_end_y
                    ht += data_step
                    ' i counts rows on this page, so a blank line is left after every fifth row
                    ' (after the 5th, 10th and so on).
                    If i Mod 5 = 0 Then
                        ht += data_step
                    End If
                    If ht >= end_y Then
                        Exit While
                    End If
                End While
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                '""""""""""  자료출력 ''""""""""""""
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            End If
            ' More pages follow only while rows remain and, for a page range, page_no has not yet
            ' reached ToPage.
            If current_row >= .RowCount Then
                e.HasMorePages = False
            Else
                If print_range = System.Drawing.Printing.PrintRange.SomePages Then
                    If page_no >= end_page Then
                        e.HasMorePages = False
                    Else
                        e.HasMorePages = True
                    End If
                Else
                    e.HasMorePages = True
                End If
            End If
            page_no += 1
            ' A page before start_page is laid out only to use up its rows; it is cleared and the next
            ' page is drawn on the same sheet.
            If print_range = System.Drawing.Printing.PrintRange.SomePages And page_no <= start_page Then
                e.Graphics.Clear(Color.White)
                If e.HasMorePages Then GoTo NEXT_PAGE
            End If
        End With
    End Sub
    ''' <summary>
    ''' Sets the printer from the configured report printer name when it is valid, portrait
    ''' orientation and colour according to the printer's support. Printing goes through PrintDialog
    ''' with page ranges allowed and prints only on OK; preview skips the dialog and shows a
    ''' maximized preview. Each print or preview run fires pd1_BeginPrint again.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        Const FNAME As String = ".process인쇄 "

        Try
            If ToolbarsManager.Tools.Item("인쇄").SharedProps.Enabled = False Then Exit Sub
            Dim b_인쇄 As Boolean = False

            With UltraPrintDocument1
                .DocumentName = SCR_ID
                If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then
                    .PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명
                End If
                With .DefaultPageSettings
                    .Landscape = False
                    ' pd1_PrintPage reads this Color setting to choose a pink or gray demo brush.
                    .Color = .PrinterSettings.SupportsColor
                End With

                If b미리보기 = False Then
                    With PrintDialog1
                        .AllowSomePages = True
                        .Document = UltraPrintDocument1
                        If .ShowDialog = DialogResult.OK Then
                            b_인쇄 = True
                        End If
                    End With
                End If
                If b_인쇄 = True Then
                    .Print()
                End If
            End With
            If b미리보기 Then
                With PrintPreviewDialog1
                    .WindowState = FormWindowState.Maximized
                    .Document = UltraPrintDocument1
                    .ShowDialog()
                End With
            End If

        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally

        End Try
    End Sub
    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' m_b오류발생 is set when loading fails and the form closes itself; setting m_b초기검색실행 before the
    ''' form loads runs a search at the end of Load.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    Public m_b초기검색실행 As Boolean = False
    Public Sub New()
        MyBase.New()
        '화면을 닫고도 다른 화면에서 이 화면이 참조되는 경우가 있어서
        'New()에서 모든 것을 초기화시킨다.
        InitializeComponent()
        m_bDoEvents = False
        m_검색행번호 = 0
    End Sub

    ''' <summary>
    ''' Makes frm3240_Activated set the initial focus on the first activation only.
    ''' </summary>
    Private m_bFirstRun As Boolean = True

    Private Sub frm3240_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm3240_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Refreshes g_작업환경.화면보호기_시작시간 with the current time, as searching, activation and cell
        ' moves also do.
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub
    Private Sub frm3240_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Date.Now
        cls작업상태.update작업상태(SCR_ID, "")
        If m_bFirstRun Then
            m_bFirstRun = False
            ' Focus goes to the grid when it already has rows, for example after the initial
            ' search; otherwise to the search box, with Hangul input when the environment asks for
            ' it.
            If spread분개장.ActiveSheet.RowCount > 0 Then
                spread분개장.Focus()
            Else
                ed검색어.Focus()
                If g_작업환경.b한글IME Then ed검색어.ImeMode = System.Windows.Forms.ImeMode.Hangul
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any exception from initForms, such as a permission refusal, is shown, flags m_b오류발생 and
    ''' closes the form; m_bDoEvents becomes True only when setup and the optional first search
    ''' finish.
    ''' </summary>
    Private Sub frm3240_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Const FNAME As String = "frm3240_Load "

        Dim rtn As Boolean = True
        m_bDoEvents = False
        Try
            rtn = initForms()
            If rtn = False Then GoTo GO_OUT
            If m_b초기검색실행 Then Call process검색()
        Catch ex As Exception
            rtn = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try
GO_OUT:
        If rtn = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If
        m_bDoEvents = True
    End Sub

    Private Sub btn검색_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub

    Private Sub ed검색어_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If m_bDoEvents = False Then Exit Sub
        ' Enter searches, Esc closes the form, PageUp or Up moves to the voucher-kind combo, and
        ' PageDown or Down moves to the search button.
        Select Case eventArgs.KeyValue
            Case 13 'Enter
                Call process검색()
            Case 27 'esc
                Call process닫기()
            Case 33, 38 'PageUp, ↑
                ucb전표종류.Focus()
            Case 34, 40 'PageDown, ↓
                btn검색.Focus()
        End Select
    End Sub

    Private Sub spread분개장_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles spread분개장.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case eventArgs.KeyValue
            Case 27 'Esc
                Call process닫기()
            ' Space opens the voucher under the active row in its entry screen.
            Case 32 'Space
                Call process전표조회()
        End Select
    End Sub

    ''' <summary>
    ''' Dispatches toolbar clicks by tool key; preview and print share process인쇄, split by its
    ''' argument.
    ''' </summary>
    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        Select Case e.Tool.Key
            Case "전표조회"
                Call process전표조회()
            Case "엑셀파일로저장"
                Call process엑셀파일로저장()
            Case "미리보기"
                Call process인쇄(True)
            Case "인쇄"
                Call process인쇄()
            Case "닫기"
                Call process닫기()
        End Select
    End Sub

    Private Sub pm전표조회_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pm전표조회.Click
        If m_bDoEvents = False Then Exit Sub
        Call process전표조회()
    End Sub

    Private Sub pm전표속성_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pm전표속성.Click
        If m_bDoEvents = False Then Exit Sub
        ' Passes the active row explicitly, giving the same row that getSpreadValue would choose
        ' on its own.
        Call process속성조회(Me.spread분개장.ActiveSheet.ActiveRowIndex)
    End Sub


    Private Sub pm차대변합계불일치검색_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pm차대변합계불일치검색.Click
        If m_bDoEvents = False Then Exit Sub
        ' A fresh scan re-enables the scan flag and restarts from the first row.
        m_b차대변합계불일치검색여부 = True
        m_검색행번호 = 0 : Call process차대변합계불일치검색()
    End Sub

    Private Sub pm차대변합계불일치검색계속_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pm차대변합계불일치검색계속.Click
        If m_bDoEvents = False Then Exit Sub
        ' Resumes from the row saved after the previous hit.
        Call process차대변합계불일치검색()
    End Sub

    Private Sub pm차대변합계불일치검색중단_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pm차대변합계불일치검색중단.Click
        If m_bDoEvents = False Then Exit Sub
        Call process차대변합계불일치검색_중단()
    End Sub

    ''' <summary>
    ''' While the properties dialog is open, it follows the row the cursor moves to, using the new
    ''' row from the event.
    ''' </summary>
    Private Sub spread분개장_LeaveCell(ByVal eventSender As System.Object, ByVal eventArgs As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread분개장.LeaveCell

        If m_bDoEvents = False Then Exit Sub
        g_작업환경.화면보호기_시작시간 = Date.Now
        If Dialog.Dialog2101 IsNot Nothing AndAlso Dialog.Dialog2101.Visible Then
            Call process속성조회(eventArgs.NewRow)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid with the mismatch flag passed to loadSpread분개장, in place of stepping
    ''' through rows one hit at a time.
    ''' </summary>
    Private Sub pm차대변불일치일괄검색_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pm차대변불일치일괄검색.Click
        If m_bDoEvents = False Then Exit Sub
        Call process검색(True)
    End Sub

    Private Sub dt종료일자_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt종료일자.ValueChanged

    End Sub
End Class
