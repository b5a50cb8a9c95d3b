Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

''' <summary>
''' 1200: the purchase orders of a work day (매입주문서 관리). The individual order lines of the day are
''' merged into one aggregate line per product (cls주문서.check신규개별주문) and listed; the lines behind
''' the chosen one and the product's recent suppliers show below. Quantity, price and remark are
''' changed in place, a recent supplier is taken by double-click, and a line is ordered, cancelled
''' or discarded. With 자동갱신 the list takes new lines and changes of other users as they come.
''' </summary>
Partial Public Class PurchaseOrderForm
    Inherits System.Windows.Forms.Form

    Public Const SCR_ID As String = "1200-매입주문서 관리"

    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True when initForms throws during Load, just before the form closes. It is public, so
    ''' it can still be read after the window is gone.
    ''' </summary>
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' Gate checked first by every handler. It is False during Load, search, the refresh tick and
    ''' the edit write, so events raised by the code's own changes to the sheets (row moves, edit
    ''' end, a tick arriving mid-work) do not start a second action.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Only the first Activated maximizes the window and runs the search. Later activations just
    ''' update the work status.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    ''' <summary>
    ''' Single record buffer shared by every action. read주문서 loads a row's line into it, and the
    ''' callers then change fields, recompute amounts and write. Each action reads again first, so
    ''' it never works on fields left from another row.
    ''' </summary>
    Private m_주문서 As New cls주문서
    Private m_검색조건 As New cls주문서검색조건
    Private m_사용권한 As New cls사용권한("")
    Private m_trans As Odbc.OdbcTransaction
    ''' <summary>
    ''' m_nLastRow, m_nLastID and m_nCheckRow are handed to the load, append and change-check calls
    ''' of cls주문서 between ticks. process검색 zeroes all three together with the list.
    ''' </summary>
    Private m_nLastRow As Integer = 0
    Private m_nLastID As Integer = 0
    Private m_nCheckRow As Integer = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The three tools are switched off before anything is read, so they stay off if the permission
    ''' read fails. The exception raised on a missing record or a refusal reaches the Load handler,
    ''' which closes the form. 주문 and 취소 share the 수정 right, 폐기 needs the 폐기 right, and 모든권한 enables
    ''' all three.
    ''' </summary>
    Private Sub setAuthority()
        For Each key As String In New String() {"주문", "취소", "폐기"}
            utbm1.Tools(key).SharedProps.Enabled = False
        Next
        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드() = False OrElse .have거부권한() Then
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
            utbm1.Tools("주문").SharedProps.Enabled = .have수정권한() Or .have모든권한()
            utbm1.Tools("취소").SharedProps.Enabled = .have수정권한() Or .have모든권한()
            utbm1.Tools("폐기").SharedProps.Enabled = .have폐기권한() Or .have모든권한()
        End With
    End Sub

    ''' <summary>
    ''' Clears the rows, makes one column per title and locks every cell as plain text. Callers
    ''' unlock or hide particular columns only after this call.
    ''' </summary>
    Private Sub initSpread(ByVal spread As FpSpread, ByVal titles() As String)
        Dim ct As New CellType.TextCellType
        With spread.ActiveSheet
            .ColumnCount = titles.Length
            .RowCount = 0
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            For i As Integer = 0 To .ColumnCount - 1
                .ColumnHeader.Cells(0, i).Text = titles(i)
                .Columns(i).CellType = ct
                .Columns(i).Locked = True
            Next
        End With
        cls공통.spread키재정의(spread, False)
    End Sub

    Public Function initForms() As Boolean
        setAuthority()
        cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        ' The list's columns are cls주문서.COL_LIST, titled by their fields.
        Dim titles(cls주문서.COL_LIST.COL_COUNT - 1) As String
        For i As Integer = 0 To titles.Length - 1
            titles(i) = cls주문서.strFieldArray(i)
        Next
        titles(cls주문서.COL_LIST.COL_처리결과) = "처리결과"
        titles(cls주문서.COL_LIST.COL_공급가) = "공급가"
        initSpread(spread매입주문서, titles)
        initSpread(spread개별매입주문서, cls주문서.str개별FieldArray)
        initSpread(spread최근거래처, cls주문서.str최근거래처FieldArray)
        With spread매입주문서.ActiveSheet
            ' Only quantity, price and remark can be typed in. Leaving the edit reaches do기록
            ' through EditModeOff.
            For Each col As Integer In New Integer() {cls주문서.COL_LIST.COL_수량, cls주문서.COL_LIST.COL_단가, cls주문서.COL_LIST.COL_비고}
                .Columns(col).Locked = False
            Next
            ' Hidden columns still carry their values for the code; only the user cannot see them.
            For Each col As Integer In New Integer() {cls주문서.COL_LIST.COL_approve_def, cls주문서.COL_LIST.COL_cancel_def, cls주문서.COL_LIST.COL_ID,
                                                      cls주문서.COL_LIST.COL_수량수정여부, cls주문서.COL_LIST.COL_수정여부}
                .Columns(col).Visible = False
            Next
            .Columns(cls주문서.COL_LIST.COL_상품명).Width = 180
        End With
        ' Row mode makes a double-click choose a whole supplier row.
        spread최근거래처.ActiveSheet.OperationMode = OperationMode.RowMode
        cb매입종류.Items.Clear()
        ' The first item stands for every kind. At each load the combo text goes through
        ' cls공통.getSplitValue(..., 1) to give the kind filter.
        cb매입종류.Items.Add("전체=")
        For Each str종류 As String In New String() {cls주문서매입종류.개별, cls주문서매입종류.off_line, cls주문서매입종류.on_line, cls주문서매입종류.집계}
            cb매입종류.Items.Add(cls주문서매입종류.get종류(str종류))
        Next
        cb매입종류.SelectedIndex = 0
        StatusBar1.ShowPanels = True
        ' Four equally stretched panels; StatusBar1 is handed to the merge and change-check calls.
        For i As Integer = 0 To 3
            StatusBar1.Panels.Add(New StatusBarPanel With {.AutoSize = StatusBarPanelAutoSize.Spring})
        Next
        dt작업일자.Value = g_작업환경.작업일자
        Return True
    End Function

    ''' <summary>Merges the day's new individual lines, then lists the aggregate lines.</summary>
    Private Sub process검색()
        ' The merge runs before the list is loaded, so merged lines are listed. n자료개수 is zeroed
        ' because the load counts into it. The detail sheets are emptied since no row is chosen
        ' yet. The cursor and m_bDoEvents are restored after the Try, even when an error was
        ' shown.
        Try
            g_작업환경.화면보호기_시작시간 = Now
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            m_주문서.작업일자 = dt작업일자.Value.Date
            m_주문서.check신규개별주문(g_odbcConnection, m_trans, SCR_ID, StatusBar1)
            With m_검색조건
                .작업일자 = dt작업일자.Value.Date
                .검색어 = Trim(ed검색어.Text)
                .b전체 = rb전체.Checked
                .b주문여부 = rb주문.Checked
                .b취소여부 = rb취소.Checked
                .n자료개수 = 0
            End With
            m_nLastRow = 0
            m_nLastID = 0
            m_nCheckRow = 0
            spread개별매입주문서.ActiveSheet.RowCount = 0
            spread최근거래처.ActiveSheet.RowCount = 0
            m_주문서.loadSpread매입주문서(SCR_ID, spread매입주문서, m_nLastRow, m_검색조건, cls공통.getSplitValue(cb매입종류.Text, 1), m_nLastID)
            ' For example, 1234 lines give "1,234건  " followed by the formatted 합계금액 and "원".
            lb자료개수.Text = Format(m_검색조건.n자료개수, "#,##0") & "건  " & cls작업환경.format_internal(m_검색조건.d합계금액) & "원"
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    ''' <summary>The aggregate line of a row, read again from the table; False when the row is none.</summary>
    Private Function read주문서(ByVal row As Integer) As Boolean
        With spread매입주문서.ActiveSheet
            ' ActiveRowIndex can be -1 or past the end after rows are removed; both give False.
            If row < 0 Or row >= .RowCount Then Return False
            ' A blank or zero 작업번호 means the row holds no line. A RecordId of 0 after reading
            ' means the line is no longer in the table.
            Dim n작업번호 As Integer = CInt(cls공통.checknull(.Cells(row, cls주문서.COL_LIST.COL_작업번호).Text, "N"))
            If n작업번호 = 0 Then Return False
            m_주문서.read주문서레코드(SCR_ID, dt작업일자.Value.Date, n작업번호)
            Return m_주문서.RecordId <> 0
        End With
    End Function

    ''' <summary>Amounts of the line from its quantity and price, the price with or without VAT as the line says.</summary>
    Private Sub set금액()
        With m_주문서
            ' With a 10% rate, quantity 3 and price 1,100: a VAT-inclusive price gives 합계 3,300,
            ' 금액 3,300/1.1 = 3,000 and 부가세 300. A VAT-exclusive price gives 금액 3,300 and 부가세 330.
            ' The whole total is booked as 외상금액.
            Dim d합계 As Double = cls작업환경.round_internal(.수량 * .단가)
            If .부가세포함단가 = "Y" Then
                .금액 = cls작업환경.round_internal(d합계 / ((g_작업환경.d부가세율 + 100) / 100))
                .부가세 = d합계 - .금액
            Else
                .금액 = d합계
                .부가세 = cls작업환경.round_internal(d합계 * g_작업환경.d부가세율 / 100)
            End If
            .외상금액 = .금액 + .부가세
            .현금금액 = 0
        End With
    End Sub

    ''' <summary>Writes a line changed in the sheet: its quantity, price and remark.</summary>
    Private Sub do기록(ByVal row As Integer)
        ' The stored line is read again and only the three typed values are laid over it, so every
        ' other field comes from the table. Amounts are recomputed before the write, and the row
        ' is repainted only when the write succeeds.
        If Not read주문서(row) Then Exit Sub
        With spread매입주문서.ActiveSheet
            m_주문서.수량 = CDbl(cls공통.checknull(.Cells(row, cls주문서.COL_LIST.COL_수량).Text, "D"))
            m_주문서.단가 = CDbl(cls공통.checknull(.Cells(row, cls주문서.COL_LIST.COL_단가).Text, "D"))
            m_주문서.비고 = Trim(.Cells(row, cls주문서.COL_LIST.COL_비고).Text)
        End With
        m_주문서.수량수정여부 = "Y"
        set금액()
        If m_주문서.write주문서레코드(DatabaseManager.cls기록종류.갱신) Then write행(row)
    End Sub

    ''' <summary>Shows the line as written in its row.</summary>
    Private Sub write행(ByVal row As Integer)
        ' Quantity and price cells are left alone here; callers that change the price set that
        ' cell themselves.
        With spread매입주문서.ActiveSheet
            .Cells(row, cls주문서.COL_LIST.COL_거래처).Text = m_주문서.거래처명
            .Cells(row, cls주문서.COL_LIST.COL_공급가).Text = cls작업환경.format_internal(m_주문서.금액)
            .Cells(row, cls주문서.COL_LIST.COL_부가세).Text = cls작업환경.format_internal(m_주문서.부가세)
            .Cells(row, cls주문서.COL_LIST.COL_합계금액).Text = cls작업환경.format_internal(m_주문서.금액 + m_주문서.부가세)
            .Cells(row, cls주문서.COL_LIST.COL_주문여부).Text = m_주문서.주문여부
            .Cells(row, cls주문서.COL_LIST.COL_취소여부).Text = m_주문서.취소여부
        End With
    End Sub

    ''' <summary>Orders (주문) or cancels (취소) the chosen line.</summary>
    Private Sub process주문(ByVal b취소 As Boolean)
        ' Cancelling sets only the 취소 fields and leaves 주문여부 as it is. Ordering is refused until a
        ' supplier code is on the line.
        Dim row As Integer = spread매입주문서.ActiveSheet.ActiveRowIndex
        If Not read주문서(row) Then Exit Sub
        With m_주문서
            If b취소 Then
                .취소여부 = "Y" : .취소일자 = Now : .취소자 = g_작업환경.작업자아이디
            Else
                If .거래처코드 = "" Then
                    MsgBox("주문할 거래처를 먼저 지정하십시오.", MsgBoxStyle.Information)
                    Exit Sub
                End If
                .주문여부 = "Y" : .주문처리 = "Y" : .주문일자 = Now : .주문자 = g_작업환경.작업자아이디
            End If
            If .write주문서레코드(DatabaseManager.cls기록종류.갱신) Then write행(row)
        End With
    End Sub

    Private Sub process폐기()
        Dim row As Integer = spread매입주문서.ActiveSheet.ActiveRowIndex
        If Not read주문서(row) Then Exit Sub
        ' The row leaves the sheet only after the user confirms and the delete succeeds.
        If MsgBox("[" & m_주문서.상품명 & "] 주문을 폐기하겠습니까?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        If m_주문서.delete주문서레코드() Then spread매입주문서.ActiveSheet.RemoveRows(row, 1)
    End Sub

    ''' <summary>The individual lines and the recent suppliers of the product of a row.</summary>
    Private Sub process상세검색(ByVal row As Integer)
        With spread매입주문서.ActiveSheet
            If row < 0 Or row >= .RowCount Then Exit Sub
            ' Both lower sheets are keyed by the row's 상품코드. The individual lines also use its
            ' 작업번호 and the current kind filter.
            Dim str상품코드 As String = Trim(.Cells(row, cls주문서.COL_LIST.COL_상품코드).Text)
            m_주문서.loadSpread개별매입주문서(SCR_ID, spread개별매입주문서, dt작업일자.Value.Date,
                CInt(cls공통.checknull(.Cells(row, cls주문서.COL_LIST.COL_작업번호).Text, "N")), str상품코드, cls공통.getSplitValue(cb매입종류.Text, 1))
            m_주문서.loadSpread최근거래처(SCR_ID, spread최근거래처, str상품코드)
        End With
    End Sub

    ''' <summary>Takes the chosen recent supplier, with its last price, for the chosen line.</summary>
    Private Sub process거래처선택(ByVal nRow거래처 As Integer)
        Dim row As Integer = spread매입주문서.ActiveSheet.ActiveRowIndex
        ' OrElse reads the line only when the supplier row is in range; either failure does
        ' nothing.
        If nRow거래처 < 0 Or nRow거래처 >= spread최근거래처.ActiveSheet.RowCount OrElse Not read주문서(row) Then Exit Sub
        With spread최근거래처.ActiveSheet
            m_주문서.거래처코드 = Trim(.Cells(nRow거래처, cls주문서.COL_최근거래처_거래처코드).Text)
            m_주문서.거래처명 = Trim(.Cells(nRow거래처, cls주문서.COL_최근거래처_거래처명).Text)
            Dim d단가 As Double = CDbl(cls공통.checknull(.Cells(nRow거래처, cls주문서.COL_최근거래처_매입단가).Text, "D"))
            ' A supplier row without a price keeps the line's current price.
            If d단가 <> 0 Then m_주문서.단가 = d단가
        End With
        set금액()
        If m_주문서.write주문서레코드(DatabaseManager.cls기록종류.갱신) Then
            ' write행 does not touch the price cell, so it is set here from the price actually
            ' written.
            spread매입주문서.ActiveSheet.Cells(row, cls주문서.COL_LIST.COL_단가).Text = cls작업환경.format_internal_price(m_주문서.단가)
            write행(row)
        End If
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    Private Sub PurchaseOrderForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        Try
            ' initForms' result is not checked; failure arrives only as an exception, for example
            ' from setAuthority.
            initForms()
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub PurchaseOrderForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(SCR_ID, "")
        ' Maximizing before the first search lets the list fill the final window size.
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            process검색()
        End If
    End Sub

    Private Sub PurchaseOrderForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Stopping the timer first keeps a tick from running while the form closes.
        tmr갱신.Enabled = False
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbm1.ToolClick
        ' Tool clicks are ignored while another action is running.
        If Not m_bDoEvents Then Exit Sub
        Try
            Select Case e.Tool.Key
                Case "새로고치기" : process검색()
                Case "주문" : process주문(False)
                Case "취소" : process주문(True)
                Case "폐기" : process폐기()
                Case "닫기" : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents Then process검색()
    End Sub

    ''' <summary>
    ''' The check box alone switches automatic refresh; a failed tick unchecks it.
    ''' </summary>
    Private Sub chk자동갱신_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk자동갱신.CheckedChanged
        tmr갱신.Enabled = chk자동갱신.Checked
    End Sub

    ''' <summary>New lines of the day are merged and appended, and one listed line is checked for changes per tick.</summary>
    Private Sub tmr갱신_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr갱신.Tick
        ' No tick runs while another action is busy or while a cell is being edited, so appended
        ' rows and refreshed values do not land under an open edit.
        If Not m_bDoEvents Or spread매입주문서.EditMode Then Exit Sub
        Try
            m_bDoEvents = False
            m_주문서.check신규개별주문(g_odbcConnection, m_trans, SCR_ID, StatusBar1)
            ' Zeroed so the append call counts only what it adds.
            m_검색조건.n자료개수 = 0
            m_주문서.loadSpread매입주문서_추가(g_odbcConnection, m_trans, SCR_ID, spread매입주문서, m_nLastRow, m_검색조건, cls공통.getSplitValue(cb매입종류.Text, 1), m_nLastID)
            If spread매입주문서.ActiveSheet.RowCount > 0 Then
                m_주문서.checkUpdatedData(g_odbcConnection, m_trans, SCR_ID, spread매입주문서, m_nCheckRow, StatusBar1, False)
            End If
        Catch ex As Exception
            ' A failing tick stops refresh for good. Unchecking the box fires CheckedChanged,
            ' which disables the timer again.
            tmr갱신.Enabled = False
            chk자동갱신.Checked = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub spread매입주문서_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread매입주문서.LeaveCell
        ' Details reload only when the row changes. A NewRow outside the sheet is turned away
        ' inside process상세검색.
        If Not m_bDoEvents Or e.Row = e.NewRow Then Exit Sub
        Try
            process상세검색(e.NewRow)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub spread매입주문서_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread매입주문서.EditModeOff
        If Not m_bDoEvents Then Exit Sub
        Try
            ' Held False while writing, so sheet changes made by the write do not raise a second
            ' write.
            m_bDoEvents = False
            do기록(spread매입주문서.ActiveSheet.ActiveRowIndex)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' A double-click on a recent supplier assigns it to the line that is active in the upper
    ''' sheet.
    ''' </summary>
    Private Sub spread최근거래처_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread최근거래처.CellDoubleClick
        If Not m_bDoEvents Then Exit Sub
        Try
            process거래처선택(e.Row)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
End Class
