''' <summary>
''' A form that shows deposit types in a grid where the user can add, edit, discard, restore and
''' permanently delete them. Each save first copies a grid row into m_cls예금종류 through
''' getValueSpread, then calls that object's write레코드, update폐기여부 or delete레코드. Hidden column 5 acts
''' as a modified flag: edits set it to "Y", and a successful write clears it. Pending rows are
''' written when a cell is left, when focus leaves the grid and on closing. m_bDoEvents keeps the
''' handlers inert until Load finishes and while a discard or restore transaction runs.
''' </summary>
Public Class DepositTypeForm

    ''' <summary>
    ''' Passed as the screen id to every data, log, status and error call on this form.
    ''' </summary>
    Public Const SCR_ID As String = "6212-예금종류"
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True only when initForms throws during Load, just before the form closes itself.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' Holds the values of the one row being saved; getValueSpread refills it before every write,
    ''' discard, restore or delete.
    ''' </summary>
    Private m_cls예금종류 As New cls예금종류
    ''' <summary>
    ''' Gate checked at the top of the event handlers; it stays False until Load succeeds and is
    ''' dropped to False while a discard or restore transaction is open.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    Public Sub New()
        MyBase.New()
        ' Set before InitializeComponent so the first Activated event runs the initial search
        ' exactly once.
        m_bFirstRun = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region " Private 변수 "
    ''' <summary>
    ''' True until the first Activated event clears it.
    ''' </summary>
    Private m_bFirstRun As Boolean
#End Region

#Region " ======: Private 사용 함수"
    Private Sub initSpread()
        Dim ty_text As New FarPoint.Win.Spread.CellType.TextCellType
        ty_text.WordWrap = False

        'combo
        '//////////////////////////////////////////////////////////////////////////
        '//
        Dim ty_combo As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim arr계정과목 As New ArrayList

        ' Fills arr계정과목 with the account entries that become the choices of the combo in column 2.
        Call cls계정과목.load계정과목BY식별자(arr계정과목)

        Dim str아이템(arr계정과목.Count) As String

        Dim nIndex As Integer
        ' Copies the ArrayList into a String array because the combo's Items takes an array.
        For nIndex = 0 To arr계정과목.Count - 1
            str아이템(nIndex) = arr계정과목(nIndex)
        Next

        ty_combo.Items = str아이템
        '//
        '//////////////////////////////////////////////////////////////////////////
        Dim rty_text As New FarPoint.Win.Spread.CellType.TextCellType
        spread예금종류.ActiveSheet.RowHeader.DefaultStyle.CellType = rty_text

        With spread예금종류.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = System.Drawing.Color.White

            ' Every column starts locked, as text, sortable and vertically centred; rows are
            ' unlocked one at a time by process추가 and process수정.
            For nIndex = 0 To .ColumnCount - 1
                .Columns(nIndex).Locked = True
                .Columns(nIndex).AllowAutoSort = True
                .Columns(nIndex).CellType = ty_text
                .Columns(nIndex).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            ' Column 2 overrides the text type with the account combo; getValueSpread takes the
            ' account code from this cell's text.
            With .Columns(2)
                .CellType = ty_combo
            End With

            ' Column 4 carries 폐기여부 and column 5 the modified flag; both stay hidden, and column 5
            ' stays locked so it changes only through code.
            .Columns(4).Visible = False
            .Columns(5).Locked = True
            .Columns(5).Visible = False
        End With

        Call cls공통.spread키재정의(spread예금종류, True)
    End Sub

    Private Sub setToolsTip()
        With ToolbarsManager
            .Tools("추가").SharedProps.ToolTipText = "신규 예금종류을 추가합니다."
            .Tools("수정").SharedProps.ToolTipText = "선택한 예금종류를 수정합니다."
            .Tools("폐기").SharedProps.ToolTipText = "선택한 예금종류를 폐기합니다."
            .Tools("닫기").SharedProps.ToolTipText = clsToolTip.MSG_닫기
        End With
    End Sub

    Private Sub initFirst()
        Call cls공통.set윈도우제목(Me, SCR_ID)

        Call initSpread()

        Call setToolsTip()
    End Sub

    Private Sub initDialogItems()

    End Sub

    Public Sub initForms()
        Call initFirst()

        Call initDialogItems()
    End Sub

    '***/////////////////////////////////////////////// *****
    Private Sub loadSpread()
        Dim bRtn As Boolean = True

        ' The menu check decides whether the grid is filled with discarded or active deposit
        ' types.
        bRtn = m_cls예금종류.loadSpread예금종류(SCR_ID, spread예금종류, pm폐기된자료.Checked)
    End Sub

    Private Sub getValueSpread(ByVal row As Integer)
        ' A row past the end returns without touching m_cls예금종류, so it keeps the values of the
        ' last row read.
        If row >= spread예금종류.ActiveSheet.RowCount Then Return

        With spread예금종류.ActiveSheet
            ' Each cell goes through checknull with "S" and Trim before being stored; columns 0 to
            ' 4 map to code, name, account, 비고 and 폐기여부.
            m_cls예금종류.예금종류 = Trim(cls공통.checknull(.Cells(row, 0).Text, "S"))
            m_cls예금종류.예금종류명 = Trim(cls공통.checknull(.Cells(row, 1).Text, "S"))
            Dim str As String = Trim(cls공통.checknull(.Cells(row, 2).Text, "S"))
            ' Only the part that getSplitValue returns for index 1 of the combo text is kept as
            ' the account code.
            m_cls예금종류.계정코드 = cls공통.getSplitValue(str, 1)
            m_cls예금종류.비고 = Trim(cls공통.checknull(.Cells(row, 3).Text, "S"))
            m_cls예금종류.폐기여부 = Trim(cls공통.checknull(.Cells(row, 4).Text, "S"))
        End With
    End Sub

#End Region

#Region " ======: Process... 함수"

    Private Sub process검색()
        Try
            ' The cursor reset sits after the Try block, so it runs even when loadSpread throws.
            Me.Cursor = Cursors.WaitCursor

            Call loadSpread()
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub process추가()
        With spread예금종류.ActiveSheet
            Dim rowcnt As Integer = .RowCount
            ' The new row goes at index rowcnt, the old count; with 3 rows it becomes row 3, and
            ' only that row is unlocked before editing starts in column 0.
            .AddRows(rowcnt, 1)
            .Rows(rowcnt).Locked = False
            .ActiveRowIndex = rowcnt
            .ActiveColumnIndex = 0

            spread예금종류.StartCellEditing(New System.EventArgs, False)
        End With
    End Sub

    Private Sub process수정()
        Dim nRow, nCol As Integer

        With spread예금종류.ActiveSheet
            ' With rows present, only the active row is unlocked; the save happens later in
            ' LeaveCell or Leave.
            If .RowCount <= 0 Then Exit Sub

            nRow = .ActiveRowIndex
            nCol = .ActiveColumnIndex

            .Rows(nRow).Locked = False
            spread예금종류.StartCellEditing(New System.EventArgs, False)
        End With

    End Sub

    '//////////////////////////////////////////////////////////////////////
    '폐기
    Private Sub process폐기()
        Dim bRtn As Boolean = True
        Dim bTrans As Boolean = False
        Dim bSelectDelete As Boolean = True
        Dim str작업자 As String
        Dim str내용 As String

        Try
            ' While discarded data is shown, pm폐기된자료_Click renames this button to 복원, so the same
            ' button then restores instead of discarding.
            If Me.ToolbarsManager.Tools("폐기").SharedProps.Caption = "복원" Then
                bSelectDelete = False
            End If

            If bSelectDelete = False Then
                Call process복원()
                Exit Sub
            End If

            With spread예금종류.ActiveSheet
                ' On an empty grid, Exit Try leaves bRtn True and bTrans False, so nothing is
                ' rolled back and no failure is logged.
                If .RowCount <= 0 Then Exit Try
                Call getValueSpread(.ActiveRowIndex)
            End With

            ' Answering No returns before any log entry or transaction starts.
            If MsgBox("정말로 폐기 하겠습니까?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

            If g_작업환경.b로그기록여부_폐기 = True Then
                str내용 = "자료 폐기"
                str작업자 = "예금종류 폐기 [" & m_cls예금종류.예금종류명 & "," & m_cls예금종류.예금종류 & "]"
                Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업자 & " 시작", str내용, "1", "", 0)
            End If

            ' Blocks the other handlers while the transaction is open; it is set back to True
            ' after the Try block on every path that gets past the prompt.
            m_bDoEvents = False
            Call DatabaseManager.beginTrans()
            bTrans = True

            ' Marks the row loaded into m_cls예금종류 as discarded ("Y").
            bRtn = m_cls예금종류.update폐기여부(SCR_ID, "Y")
            ' A False result leaves bTrans True, so the block after the Try rolls back and writes
            ' the failure log.
            If bRtn = False Then Exit Try

            If bTrans = True Then
                Call DatabaseManager.commitTrans()
            End If
            ' Cleared after commit so the later rollback check cannot fire on success.
            bTrans = False

            If g_작업환경.b로그기록여부_폐기 = True Then
                Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업자 & " 성공", str내용, "1", "", 0)
            End If
        Catch ex As Exception
            bRtn = False
            If bTrans = True Then
                Call DatabaseManager.rollbackTrans()
            End If
            bTrans = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Reached with both True only when update폐기여부 returned False; an exception has already
        ' rolled back and cleared bTrans.
        If bTrans = True And bRtn = False Then
            Call DatabaseManager.rollbackTrans()
        End If
        m_bDoEvents = True

        If bRtn = False And g_작업환경.b로그기록여부_폐기 = True Then
            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업자 & " 실패", str내용, "1", "", 0)
        End If

    End Sub

    ''' <summary>
    ''' Reached only from process폐기 when its button reads 복원; unlike discarding, there is no
    ''' confirmation prompt, and 폐기여부 is set back to "N" in the same transaction and logging
    ''' pattern.
    ''' </summary>
    Private Sub process복원()
        Dim bRtn As Boolean = True
        Dim bTrans As Boolean = False
        Dim str작업자 As String
        Dim str내용 As String

        Try
            With spread예금종류.ActiveSheet
                ' On an empty grid, Exit Try skips the transaction, and bRtn stays True so no
                ' failure is logged.
                If .RowCount <= 0 Then Exit Try
                Call getValueSpread(.ActiveRowIndex)
            End With

            If g_작업환경.b로그기록여부_폐기 = True Then
                str내용 = "자료 복원"
                str작업자 = "예금종류 복원 [" & m_cls예금종류.예금종류명 & "," & m_cls예금종류.예금종류 & "]"
                Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업자 & " 시작", str내용, "1", "", 0)
            End If

            m_bDoEvents = False
            Call DatabaseManager.beginTrans()
            bTrans = True

            bRtn = m_cls예금종류.update폐기여부(SCR_ID, "N")
            ' Leaving here with bTrans True makes the code after the Try roll back and log
            ' failure.
            If bRtn = False Then Exit Try

            If bTrans = True Then
                Call DatabaseManager.commitTrans()
            End If
            bTrans = False

            If g_작업환경.b로그기록여부_폐기 = True Then
                Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업자 & " 성공", str내용, "1", "", 0)
            End If
        Catch ex As Exception
            bRtn = False
            If bTrans = True Then
                Call DatabaseManager.rollbackTrans()
            End If
            bTrans = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bTrans = True And bRtn = False Then
            Call DatabaseManager.rollbackTrans()
        End If
        m_bDoEvents = True

        If bRtn = False And g_작업환경.b로그기록여부_폐기 = True Then
            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업자 & " 실패", str내용, "1", "", 0)
        End If
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

#End Region

#Region " form 모듈 함수 "

    Private Sub DepositTypeForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Pending flagged rows are offered for saving before the work status is cleared; closing
        ' is never cancelled, whatever the answer.
        Call check수정여부()

        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub DepositTypeForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Mouse movement and activation both reset the screen saver start time.
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    Private Sub DepositTypeForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = DateTime.Now
        Call cls작업상태.update작업상태(SCR_ID, "")
        ' The first activation, not Load, runs the initial search, so the grid is filled only
        ' after initForms has built its columns.
        If m_bFirstRun Then
            m_bFirstRun = False
            '//한글전환
            If g_작업환경.b한글IME Then Me.ImeMode = System.Windows.Forms.ImeMode.Hangul

            Call process검색()

            spread예금종류.Focus()
        End If
    End Sub

    Private Sub DepositTypeForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bRtn As Boolean = True

        Try
            ' Any exception from building the grid or toolbar marks the form as failed and closes
            ' it, and m_bDoEvents then stays False.
            Call initForms()
        Catch ex As Exception
            bRtn = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bRtn = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If

        m_bDoEvents = True
    End Sub

    Private Sub pm폐기된자료_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm폐기된자료.Click
        If m_bDoEvents = False Then Exit Sub

        ' The check is toggled before the search, so loadSpread reads the new state.
        pm폐기된자료.Checked = Not pm폐기된자료.Checked

        Call process검색()

        With Me.ToolbarsManager.Tools("폐기").SharedProps
            If pm폐기된자료.Checked = False Then
                .Caption = "폐기"
            Else
                .Caption = "복원"
            End If

            ' The discard/restore button is disabled when the chosen view has no rows, e.g. when
            ' no type has been discarded.
            If spread예금종류.ActiveSheet.RowCount <= 0 Then
                .Enabled = False
            Else
                .Enabled = True
            End If
        End With

    End Sub

    '//////////////////////////////////////////////////////////////////////////
    'toolbar click
    Private Sub ToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        ' The tool key picks the action; keys other than the four listed are ignored.
        Dim str툴팁 As String = e.Tool.Key

        If str툴팁 = "추가" Then
            Call process추가()
        ElseIf str툴팁 = "수정" Then
            Call process수정()
        ElseIf str툴팁 = "폐기" Then
            Call process폐기()
        ElseIf str툴팁 = "닫기" Then
            Call process닫기()
        End If

    End Sub

    '//////////////////////////////////////////////////////////////////////////
    'spread event
    Private Sub spread예금종류_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread예금종류.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Dim keyValue As Integer = e.KeyValue

        ' Escape closes the form, which goes through the Closing save prompt.
        If keyValue = System.Windows.Forms.Keys.Escape Then
            Call process닫기()
        ElseIf keyValue = System.Windows.Forms.Keys.Enter Then
            With spread예금종류.ActiveSheet
                Dim nRow As Integer = .ActiveRowIndex
                Dim nCol As Integer = .ActiveColumnIndex
                ' Enter moves from column 0 to 3 in order; at column 3 it adds a row on the last
                ' row, otherwise it goes to column 0 of the next row.
                Select Case nCol
                    Case 0
                        .ActiveColumnIndex = 1
                    Case 1
                        .ActiveColumnIndex = 2
                    Case 2
                        .ActiveColumnIndex = 3
                    Case 3
                        If nRow >= .RowCount - 1 Then
                            Call process추가()
                        Else
                            nRow = nRow + 1
                            .ActiveRowIndex = nRow
                            .ActiveColumnIndex = 0
                        End If
                End Select
            End With
        ElseIf keyValue = System.Windows.Forms.Keys.N Then
            ' Ctrl+N adds a row; F2 unlocks the active row for editing.
            If e.Control = True Then
                Call process추가()
            End If

        ElseIf keyValue = System.Windows.Forms.Keys.F2 Then
            Call process수정()

        End If
    End Sub

    Private Sub spread예금종류_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread예금종류.EditModeOff
        If m_bDoEvents = False Then Exit Sub
        Dim nRow As Integer
        Dim nCol As Integer

        With spread예금종류.ActiveSheet
            nRow = .ActiveRowIndex
            nCol = .ActiveColumnIndex

            Select Case nCol
                Case 0
                    ' A code longer than one character, such as "AB", is cleared with a message,
                    ' and the modified flag is not set for that edit.
                    Dim str값 As String = Trim(.Cells(nRow, nCol).Text)
                    If str값.Length > 1 Then
                        .Cells(nRow, nCol).Text = ""
                        MsgBox("예금종류는 1자리 숫자 또는 영문자만 가능합니다.", MsgBoxStyle.Information, "알림")
                        Exit Sub
                    End If
                    ' Each accepted edit in columns 0 to 3 sets the column 5 flag and moves right,
                    ' as Enter does.
                    .Cells(nRow, 5).Text = "Y"

                    .ActiveColumnIndex = 1
                    Exit Sub
                Case 1
                    .Cells(nRow, 5).Text = "Y"
                    .ActiveColumnIndex = 2
                    Exit Sub
                Case 2
                    .Cells(nRow, 5).Text = "Y"
                    .ActiveColumnIndex = 3
                    Exit Sub
                Case 3
                    .Cells(nRow, 5).Text = "Y"
                    ' After column 3, the last row gets a new row appended, while other rows move
                    ' to column 0 of the next row.
                    If nRow >= .RowCount - 1 Then
                        Call process추가()
                    Else
                        nRow = nRow + 1
                        .ActiveRowIndex = nRow
                        .ActiveColumnIndex = 0
                    End If
                Case Else
                    Exit Sub
            End Select

        End With
    End Sub

    '//////////////////////////////////////////////////////////////////
    'event
    '//////////////////////////////////////////////////////////////////

    Private Sub check수정여부()
        ' The first pass only looks for any row with a non-empty code and the "Y" flag; rows with
        ' an empty code are never written. There is no transaction, so rows already written stay
        ' saved if a later row fails.
        Dim bRtn As Boolean
        Dim bExist수정자료 As Boolean = False
        Dim str작업자 As String
        Dim str내용 As String

        bRtn = True

        With spread예금종류.ActiveSheet
            Dim nRow As Integer
            Dim strLeave As String

            For nRow = 0 To .RowCount - 1
                strLeave = Trim(.Cells(nRow, 0).Text)

                If strLeave <> "" And Trim(.Cells(nRow, 5).Text) = "Y" Then
                    bExist수정자료 = True
                    Exit For
                End If
            Next

            If bExist수정자료 = False Then Exit Sub

            If MsgBox("수정된 자료가 있습니다. 기록하겠습니까?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

            Try
                For nRow = 0 To .RowCount - 1
                    strLeave = Trim(.Cells(nRow, 0).Text)

                    ' Each flagged row is written as an update, and its flag is cleared only after
                    ' write레코드 succeeds.
                    If strLeave <> "" And Trim(.Cells(nRow, 5).Text) = "Y" Then
                        Call getValueSpread(nRow)


                        If g_작업환경.b로그기록여부_등록 = True Then
                            str내용 = "자료 갱신"
                            str작업자 = "예금종류 갱신 [" & m_cls예금종류.예금종류명 & "," & m_cls예금종류.예금종류 & "]"
                            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업자 & " 시작", str내용, "1", "", 0)
                        End If
                        bRtn = m_cls예금종류.write레코드(SCR_ID, DatabaseManager.cls기록종류.갱신, True)
                        ' The first failure stops the loop; the rest of the flagged rows keep
                        ' their "Y".
                        If bRtn = False Then Exit Try

                        If g_작업환경.b로그기록여부_등록 = True Then
                            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업자 & " 성공", str내용, "1", "", 0)
                        End If

                        .Cells(nRow, 5).Text = ""
                    End If
                Next
            Catch ex As Exception
                bRtn = False
                Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            End Try
        End With

        If bRtn = False And g_작업환경.b로그기록여부_등록 = True Then
            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업자 & " 실패", str내용, "1", "", 0)
        End If

    End Sub

    ''' <summary>
    ''' When focus leaves the grid, only the active row is written, and only if it is flagged; after
    ''' that it is locked again.
    ''' </summary>
    Private Sub spread예금종류_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread예금종류.Leave
        If m_bDoEvents = False Then Exit Sub
        Dim bRtn As Boolean = True
        Dim str작업자 As String
        Dim str내용 As String
        Dim nRow As Integer

        Try
            With spread예금종류.ActiveSheet
                If .RowCount <= 0 Then Exit Try

                nRow = .ActiveRowIndex
                If Trim(.Cells(nRow, 5).Text) = "Y" Then
                    Call getValueSpread(nRow)

                    If g_작업환경.b로그기록여부_등록 = True Then
                        str내용 = "자료 갱신"
                        str작업자 = "예금종류 갱신 [" & m_cls예금종류.예금종류명 & "," & m_cls예금종류.예금종류 & "]"
                        Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업자 & " 시작", str내용, "1", "", 0)
                    End If
                    bRtn = m_cls예금종류.write레코드(SCR_ID, DatabaseManager.cls기록종류.갱신, True)
                    If bRtn = False Then Exit Try

                    If g_작업환경.b로그기록여부_등록 = True Then
                        Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업자 & " 성공", str내용, "1", "", 0)
                    End If

                    ' The flag is cleared and the row relocked only after a successful write.
                    .Cells(nRow, 5).Text = ""
                    .Rows(nRow).Locked = True
                End If
            End With
        Catch ex As Exception
            bRtn = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bRtn = False And g_작업환경.b로그기록여부_등록 = True Then
            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업자 & " 실패", str내용, "1", "", 0)
        End If

    End Sub

    Private Sub spread예금종류_EnterCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EnterCellEventArgs) Handles spread예금종류.EnterCell
        If m_bDoEvents = False Then Exit Sub
        With spread예금종류.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
            ' Column 0 switches the IME to alphabetic input for the one-character code, and column
            ' 1 to Hangul for the name.
            Select Case e.Column
                Case 0
                    spread예금종류.ImeMode = ImeMode.Alpha
                Case 1
                    spread예금종류.ImeMode = ImeMode.Hangul
            End Select
        End With
    End Sub

    Private Sub spread예금종류_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread예금종류.LeaveCell
        If m_bDoEvents = False Then Exit Sub
        g_작업환경.화면보호기_시작시간 = DateTime.Now
        Dim bRtn As Boolean = True
        Dim str작업자 As String
        Dim str내용 As String

        Try
            With spread예금종류.ActiveSheet
                If .RowCount <= 0 Then Exit Try

                ' A row is written when it has a code and an account and is still unlocked. Column
                ' 5 is not checked here, so such a row is written each time any of its cells is
                ' left.
                If Trim(.Cells(e.Row, 0).Text) <> "" And Trim(.Cells(e.Row, 2).Text) <> "" And .Cells(e.Row, 0).Locked = False Then
                    Call getValueSpread(e.Row)

                    If g_작업환경.b로그기록여부_등록 = True Then
                        str내용 = "자료 갱신"
                        str작업자 = "예금종류 갱신 [" & m_cls예금종류.예금종류명 & "," & m_cls예금종류.예금종류 & "]"
                        Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업자 & " 시작", str내용, "1", "", 0)
                    End If
                    bRtn = m_cls예금종류.write레코드(SCR_ID, DatabaseManager.cls기록종류.갱신, True)
                    If bRtn = False Then Exit Try

                    ' The row is relocked only when the move goes to another row, so moving across
                    ' columns keeps it editable.
                    If e.Row <> e.NewRow Then
                        .Rows(e.Row).Locked = True
                    End If

                    .Cells(e.Row, 5).Text = ""

                    If g_작업환경.b로그기록여부_등록 = True Then
                        Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업자 & " 성공", str내용, "1", "", 0)
                    End If
                End If
            End With
        Catch ex As Exception
            bRtn = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        If bRtn = False And g_작업환경.b로그기록여부_등록 = True Then
            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업자 & " 실패", str내용, "1", "", 0)
        End If

    End Sub

    Private Sub spread예금종류_ComboCloseUp(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread예금종류.ComboCloseUp
        If m_bDoEvents = False Then Exit Sub
        With spread예금종류.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
            Dim nCol As Integer = .ActiveColumnIndex
            Dim str계정코드 As String

            Select Case nCol
                Case 2
                    str계정코드 = Trim(.Cells(.ActiveRowIndex, .ActiveColumnIndex).Text)
                    ' The part that getSplitValue returns for index 0 of the chosen item is copied
                    ' into column 3, and the row is flagged.
                    .Cells(.ActiveRowIndex, 3).Text = cls공통.getSplitValue(str계정코드, 0)
                    .Cells(.ActiveRowIndex, 5).Text = "Y"
            End Select
        End With
    End Sub

    Private Sub pm영구삭제_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm영구삭제.Click
        If m_bDoEvents = False Then Exit Sub
        Dim bRtn As Boolean = True
        Dim str작업자 As String
        Dim str내용 As String

        Try
            With spread예금종류.ActiveSheet
                ' Exit Sub inside the Try leaves bRtn True, so no failure log is written on an
                ' empty grid.
                If .RowCount <= 0 Then Exit Sub
                Call getValueSpread(.ActiveRowIndex)

                Dim cls은행계좌 As New cls은행계좌(SCR_ID)
                ' A type still used by a bank account is refused before the confirmation dialog
                ' appears.
                If cls은행계좌.exist예금종류(SCR_ID, m_cls예금종류.예금종류) = True Then
                    MsgBox("은행계좌에서 사용 중인 예금종류입니다." & vbCrLf & _
                           "사용 중인 예금종류는 삭제할 수 없습니다.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If

                If MsgBox("삭제한 후 복원할 수 없습니다." & vbCrLf & vbCrLf & _
                          "정말로 삭제하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "삭제작업 확인") = MsgBoxResult.Yes Then

                    If g_작업환경.b로그기록여부_폐기 = True Then
                        str내용 = "자료 삭제"
                        str작업자 = "예금종류 영구삭제 [" & m_cls예금종류.예금종류명 & "," & m_cls예금종류.예금종류 & "]"
                        Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업자 & " 시작", str내용, "1", "", 0)
                    End If

                    ' The delete runs without a transaction opened by this form, and a successful
                    ' delete reloads the grid through process검색.
                    bRtn = m_cls예금종류.delete레코드(SCR_ID, True)
                    If bRtn = False Then Exit Try

                    If g_작업환경.b로그기록여부_폐기 = True Then
                        Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업자 & " 성공", str내용, "1", "", 0)
                    End If

                    Call process검색()

                End If
            End With
        Catch ex As Exception
            bRtn = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        If bRtn = False And g_작업환경.b로그기록여부_폐기 = True Then
            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업자 & " 실패", str내용, "1", "", 0)
        End If
    End Sub
#End Region

End Class
