' Maintains the list of department levels in a spreadsheet grid with five columns: level number,
' name, code length, a hidden discard flag and a hidden ID. The grid is filled by
' cls부서단계.loadSpread부서단계 when the form loads and on refresh. Toolbar, context-menu and keyboard
' commands add a row, start editing, discard a row or refresh. Leaving a cell copies the
' destination row into the shared m_cls부서단계 buffer. Ending an edit validates the active row and
' writes it as an update inside a database transaction, with optional start, success and failure
' log entries. The m_bDoEvents flag gates the command and grid handlers, so grid events raised
' while loading or during a save or discard are ignored.
Partial Public Class DepartmentLevelForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Screen identifier used for the window title, the error reports passed to disErrMsg, the work
    ''' log entries and the work-status updates on this form.
    ''' </summary>
    Public Shared ScreenId As String = "6502-부서단계"
    Public m_bModified As Boolean

    ''' <summary>
    ''' Grid column indexes; they must stay in the same order as strFieldArray, and COL_COUNT is the
    ''' number of columns looped over when building or filling a row.
    ''' </summary>
    Public Const COL_부서단계 = 0
    Public Const COL_부서단계명 = 1
    Public Const COL_부서코드길이 = 2
    Public Const COL_폐기여부 = 3
    Public Const COL_SEQ = 4
    Public Const COL_COUNT = 5

    ''' <summary>
    ''' Passed to loadSpread부서단계 together with COL_COUNT; the entries line up position by position
    ''' with the COL_ constants, so index 4 "ID" belongs to the hidden COL_SEQ column.
    ''' </summary>
    Public strFieldArray As String() = {"부서단계", "부서단계명", "부서코드길이", "폐기여부", "ID"}

    ''' <summary>
    ''' Code length placed in every row created by process추가.
    ''' </summary>
    Private Const 기본값_부서코드길이 As Integer = 2
    ''' <summary>
    ''' Single record buffer reused for whichever row is being read, validated or written;
    ''' getValueSpread부서단계 overwrites it on each cell move and each save.
    ''' </summary>
    Private m_cls부서단계 As New cls부서단계("")
    ''' <summary>
    ''' Kept False during form load and while a save or discard is working with the database, so
    ''' that command and grid events raised at those times do nothing.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    Private Sub initSpread부서단계()
        ' The discard flag and ID stay in hidden columns, so each row still carries them when it
        ' is read back for saving.
        spread부서단계.ActiveSheet.Columns(COL_폐기여부).Visible = False
        spread부서단계.ActiveSheet.Columns(COL_SEQ).Visible = False

        ' One text cell type instance is shared by all five columns, which also get header sorting
        ' and vertical centering.
        Dim celltype As FarPoint.Win.Spread.CellType.TextCellType
        celltype = New FarPoint.Win.Spread.CellType.TextCellType
        For i As Integer = 0 To COL_COUNT - 1
            spread부서단계.ActiveSheet.Columns(i).CellType = celltype
            spread부서단계.ActiveSheet.Columns(i).AllowAutoSort = True
            spread부서단계.ActiveSheet.Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Next

        Call cls공통.spread키재정의(spread부서단계, True)


    End Sub
    Private Sub initDialogItems()

    End Sub
    Private Function displaySpread부서단계() As Boolean
        ' Returns the loader's result, which initForms uses to decide whether the form stays open.
        Return cls부서단계.loadSpread부서단계(spread부서단계, strFieldArray, COL_COUNT, False)
    End Function
    Private Sub getValueSpread부서단계(ByVal row As Integer)
        With spread부서단계.ActiveSheet
            ' A row index past the end is ignored, and the buffer keeps the previous row's values.
            If row >= .RowCount Then
                Exit Sub
            End If
            ' Every record read from the grid is stamped with the current workplace code from the
            ' work environment.
            m_cls부서단계.사업장코드 = g_작업환경.사업장코드
            ' The level, code length and ID text goes through checknull with the "N" option before
            ' CInt; do기록 then treats a level or length of 0 as missing.
            m_cls부서단계.부서단계 = CInt(cls공통.checknull(Trim(.Cells(row, COL_부서단계).Text), "N"))
            m_cls부서단계.부서단계명 = Trim(.Cells(row, COL_부서단계명).Text)
            m_cls부서단계.부서코드길이 = CInt(cls공통.checknull(Trim(.Cells(row, COL_부서코드길이).Text), "N"))
            m_cls부서단계.폐기여부 = Trim(.Cells(row, COL_폐기여부).Text)
            m_cls부서단계.ID = CInt(cls공통.checknull(Trim(.Cells(row, COL_SEQ).Text), "N"))
        End With
    End Sub


    Private Sub setToolTips()
        With ToolbarsManager.Tools
            .Item("추가").SharedProps.ToolTipText = "신규 부서단계를 추가합니다."
            .Item("수정").SharedProps.ToolTipText = "선택한 부서단계를 수정합니다."
            .Item("폐기").SharedProps.ToolTipText = "선택한 부서단계를 폐기합니다."
            .Item("새로고치기").SharedProps.ToolTipText = "최신자료로 새로고칩니다."
            .Item("닫기").SharedProps.ToolTipText = clsToolTip.MSG_닫기
        End With
    End Sub

    ''' <summary>
    ''' Runs setup in this order: window title, tooltips, grid layout, then data load. Any exception
    ''' is shown and makes the result False, which causes the Load handler to close the form.
    ''' </summary>
    Private Function initForms() As Boolean
        Dim bRet As Boolean = True
        Try
            cls공통.set윈도우제목(Me, ScreenId)
            setToolTips()
            initSpread부서단계()
            initDialogItems()

            bRet = displaySpread부서단계()
        Catch ex As Exception
            bRet = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Return bRet
    End Function

    Private Sub getValueDialogItems(ByVal 부서단계 As cls부서단계)

    End Sub


    Private Sub setValueDialogItems(ByVal 부서단계 As cls부서단계)

    End Sub


    ''' <summary>
    ''' Inserts a new row at the active row index, or at 0 when the grid is empty, pushing the
    ''' active row down, then writes each record field into its column. Example: with the cursor on
    ''' row 2 of 5 rows, the record lands in row 2 and the old row 2 becomes row 3.
    ''' </summary>
    Private Sub appendRowSpread부서단계(ByVal 부서단계 As cls부서단계)
        Try
            Dim row, col As Integer
            Dim strBuffer As String
            If spread부서단계.ActiveSheet.RowCount <= 0 Then
                row = 0
            Else
                row = spread부서단계.ActiveSheet.ActiveRowIndex
            End If

            spread부서단계.ActiveSheet.Rows.Add(row, 1)
            For col = 0 To COL_COUNT - 1
                Select Case col
                    Case COL_부서단계
                        strBuffer = CStr(부서단계.부서단계)
                    Case COL_부서단계명
                        strBuffer = 부서단계.부서단계명
                    Case COL_부서코드길이
                        strBuffer = CStr(부서단계.부서코드길이)
                    Case COL_폐기여부
                        strBuffer = 부서단계.폐기여부
                    Case COL_SEQ
                        strBuffer = CStr(부서단계.ID)
                End Select
                spread부서단계.ActiveSheet.Cells(row, col).Text = strBuffer
            Next
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites the active row with the record's fields. Only an empty grid gets a new row 0
    ''' first, so the column loop always has a row to write into.
    ''' </summary>
    Private Sub updateRowSpread부서단계(ByVal 부서단계 As cls부서단계)
        Try
            Dim row, col As Integer
            Dim strBuffer As String
            If spread부서단계.ActiveSheet.RowCount <= 0 Then
                row = 0
                spread부서단계.ActiveSheet.Rows.Add(row, 1)
            Else
                row = spread부서단계.ActiveSheet.ActiveRowIndex
            End If

            For col = 0 To COL_COUNT - 1
                Select Case col
                    Case COL_부서단계
                        strBuffer = CStr(부서단계.부서단계)
                    Case COL_부서단계명
                        strBuffer = 부서단계.부서단계명
                    Case COL_부서코드길이
                        strBuffer = CStr(부서단계.부서코드길이)
                    Case COL_폐기여부
                        strBuffer = 부서단계.폐기여부
                    Case COL_SEQ
                        strBuffer = CStr(부서단계.ID)
                End Select
                spread부서단계.ActiveSheet.Cells(row, col).Text = strBuffer
            Next
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the active grid row as an update. It reloads the buffer from that row and rejects a
    ''' zero level, an empty name or a zero code length by showing a message and moving the cursor
    ''' to that column. It then writes the record inside a transaction.
    ''' </summary>
    Private Sub do기록()
        Dim bTransRet As Boolean = False
        Dim bTransStarted As Boolean = False

        Dim strLogMsg As String
        Dim strGubun As String
        Try
            getValueSpread부서단계(spread부서단계.ActiveSheet.ActiveRowIndex)
            If m_cls부서단계.부서단계 = 0 Then
                MsgBox("부서단계가 입력되지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                spread부서단계.ActiveSheet.ActiveColumnIndex = COL_부서단계
                Exit Sub
            End If
            If m_cls부서단계.부서단계명 = "" Then
                MsgBox("부서단계명이 입력되지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                spread부서단계.ActiveSheet.ActiveColumnIndex = COL_부서단계명
                Exit Sub
            End If
            If m_cls부서단계.부서코드길이 = 0 Then
                MsgBox("부서 코드길이가 입력되지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                spread부서단계.ActiveSheet.ActiveColumnIndex = COL_부서코드길이
                Exit Sub
            End If

            ' Log entries are written only when registration logging is on; the same message text
            ' gets " 시작", " 성공" or " 실패" appended.
            If g_작업환경.b로그기록여부_등록 Then
                strGubun = "자료 갱신"
                strLogMsg = "부서단계 갱신[" & m_cls부서단계.부서단계명 & "," & CStr(m_cls부서단계.부서단계) & "]"
                Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strLogMsg & " 시작", strGubun, "1", "", 0)
            End If

            ' Events are suppressed before the transaction opens, so grid events raised during the
            ' write cannot start a nested save.
            m_bDoEvents = False
            DatabaseManager.beginTrans()
            bTransStarted = True

            ' A failed write leaves the Try without committing; the check after End Try then rolls
            ' back because bTransStarted is True while bTransRet is still False.
            If Not m_cls부서단계.write부서단계레코드(m_cls부서단계, DatabaseManager.cls기록종류.갱신) Then
                Exit Try
            End If
            If bTransStarted Then
                bTransRet = DatabaseManager.commitTrans()
                bTransStarted = False
            End If



            If g_작업환경.b로그기록여부_등록 Then
                Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strLogMsg & " 성공", strGubun, "1", "", 0)
            End If
        Catch ex As Exception

            ' Rolls back only a transaction that has not committed, then clears bTransStarted so
            ' the check after End Try does not roll back a second time.
            If bTransStarted And (Not bTransRet) Then
                DatabaseManager.rollbackTrans()
            End If
            bTransStarted = False

            If g_작업환경.b로그기록여부_등록 Then
                Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strLogMsg & " 실패", strGubun, "1", "", 0)
            End If
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Reached after a normal finish, an Exit Try or a handled exception; only the Exit Try
        ' case rolls back here, because the other two paths have already cleared bTransStarted.
        If bTransStarted And (Not bTransRet) Then
            DatabaseManager.rollbackTrans()
        End If
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Follows the same validate, log, transaction and write sequence as do기록, but with the add
    ''' record kind; the checks run against the values already held in m_cls부서단계.
    ''' </summary>
    Private Sub do추가()
        Dim bTransRet As Boolean = False
        Dim bTransStarted As Boolean = False

        Dim strLogMsg As String
        Dim strGubun As String
        Try
            getValueDialogItems(m_cls부서단계)
            If m_cls부서단계.부서단계 = 0 Then
                MsgBox("부서단계가 입력되지 않았습니다", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Exit Sub
            End If
            If m_cls부서단계.부서단계명 = "" Then
                MsgBox("부서단계명이 입력되지 않았습니다", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Exit Sub
            End If
            If m_cls부서단계.부서코드길이 = 0 Then
                MsgBox("부서코드길이가 입력되지 않았습니다", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Exit Sub
            End If

            If g_작업환경.b로그기록여부_등록 Then
                strGubun = "자료 추가"
                strLogMsg = "부서단계 추가[" & m_cls부서단계.부서단계명 & "," & CStr(m_cls부서단계.부서단계) & "]"
                Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strLogMsg & " 시작", strGubun, "1", "", 0)
            End If

            m_bDoEvents = False
            DatabaseManager.beginTrans()
            bTransStarted = True

            If Not m_cls부서단계.write부서단계레코드(m_cls부서단계, DatabaseManager.cls기록종류.추가) Then
                Exit Sub
            End If
            If bTransStarted Then
                bTransRet = DatabaseManager.commitTrans()
                bTransStarted = False
            End If

            If g_작업환경.b로그기록여부_등록 Then
                Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strLogMsg & " 성공", strGubun, "1", "", 0)
            End If
        Catch ex As Exception
            If bTransStarted Then
                DatabaseManager.rollbackTrans()
            End If
            bTransStarted = False

            If g_작업환경.b로그기록여부_등록 Then
                Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strLogMsg & " 실패", strGubun, "1", "", 0)
            End If
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        If bTransStarted And (Not bTransRet) Then
            DatabaseManager.rollbackTrans()
        End If

        m_bDoEvents = True

    End Sub

    ''' <summary>
    ''' Runs do기록 inside its own error report.
    ''' </summary>
    Private Sub processF12()

        Try
            do기록()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Appends a row at the bottom whose level is one more than the largest level in the grid, with
    ''' discard flag N and the default code length, then puts the cursor on its name cell. Nothing
    ''' is written to the database here; the row is saved through do기록 when an edit ends.
    ''' </summary>
    Private Sub process추가()
        Dim n, i, j As Integer
        Try
            With spread부서단계.ActiveSheet
                n = 1
                ' Example: levels 1, 3, 2 give n = 4, and an empty grid leaves n = 1. After the
                ' loop, i equals RowCount, so AddRows places the new row after the last one.
                For i = 0 To .RowCount - 1
                    j = CInt(cls공통.checknull(.Cells(i, COL_부서단계).Text, "N"))
                    If j >= n Then
                        n = j + 1
                    End If
                Next
                .AddRows(i, 1)
                .Cells(i, COL_부서단계).Text = CStr(n)
                .Cells(i, COL_폐기여부).Text = "N"
                .Cells(i, COL_부서코드길이).Text = CStr(기본값_부서코드길이)

                .ActiveRowIndex = i
                .ActiveColumnIndex = COL_부서단계명
            End With
            spread부서단계.Focus()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    ''' <summary>
    ''' Puts the grid into edit mode on the current cell, and EditModeOff saves the row when editing
    ''' ends. An empty grid is skipped.
    ''' </summary>
    Private Sub process수정()

        Try
            With spread부서단계
                With .ActiveSheet
                    If .RowCount <= 0 Then
                        Exit Sub
                    End If
                End With
                Call .StartCellEditing(New System.EventArgs(), False)
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    ''' <summary>
    ''' Discards the active row after a confirmation warning that the data cannot be restored. The
    ''' row's level text, not the hidden ID, is passed to update부서단계폐기 inside a transaction, and the
    ''' row is removed from the grid before the commit.
    ''' </summary>
    Private Sub process폐기()
        Dim bTransStarted As Boolean = False
        Dim bTransRet As Boolean = False

        Dim row As Integer
        Dim strID As String
        Dim bRet As Boolean = False
        Try

            If spread부서단계.ActiveSheet.RowCount <= 0 Then
                Exit Try
            End If

            row = spread부서단계.ActiveSheet.ActiveRowIndex
            strID = Trim(spread부서단계.ActiveSheet.Cells(row, COL_부서단계).Text)
            If strID = "" Then
                MsgBox("부서단계 값이 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Exit Sub
            End If

            If MsgBox("폐기된 자료는 복원할 수 없습니다." & vbNewLine & _
                            "정말로 폐기하겠습니까?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                Exit Sub
            End If

            m_bDoEvents = False
            DatabaseManager.beginTrans()
            bTransStarted = True

            ' A False result leaves through Exit Try with the transaction still open; the check
            ' after End Try rolls it back, and the grid row stays.
            bRet = m_cls부서단계.update부서단계폐기(strID)
            If Not bRet Then
                Exit Try
            End If
            spread부서단계.ActiveSheet.RemoveRows(row, 1)

            ' The result of commitTrans is not stored, so bTransRet stays False; clearing
            ' bTransStarted right afterwards keeps the check below from rolling back.
            If bTransStarted Then
                DatabaseManager.commitTrans()
            End If
            bTransStarted = False
            bRet = True
        Catch ex As Exception
            If bTransStarted Then
                DatabaseManager.rollbackTrans()
            End If
            bTransStarted = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        If bTransStarted And (Not bTransRet) Then
            DatabaseManager.rollbackTrans()
        End If
        bTransStarted = False
        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' Resets the screen-saver timer and reloads the grid under a wait cursor; the cursor is reset
    ''' after End Try, so it returns to default even when the load throws.
    ''' </summary>
    Private Sub process새로고치기()
        Try
            g_작업환경.화면보호기_시작시간 = Now
            Cursor = Cursors.WaitCursor
            displaySpread부서단계()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Cursor = Cursors.Default
    End Sub
    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Makes the Activated handler focus the grid only on the first activation.
    ''' </summary>
    Private m_bFirstTime As Boolean = True

	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

    ''' <summary>
    ''' Closing, deactivating and activating each pass ScreenId with an empty string to update작업상태.
    ''' </summary>
    Private Sub DepartmentLevelForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub DepartmentLevelForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub

	''' <summary>
	''' Mouse movement over the form resets the screen-saver start time.
	''' </summary>
	Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
		g_작업환경.화면보호기_시작시간 = Now
	End Sub


    Private Sub DepartmentLevelForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now

        If m_bFirstTime Then
            If g_작업환경.b한글IME Then

            End If
            spread부서단계.Focus()
            m_bFirstTime = False
        End If
        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' Events stay disabled while initForms fills the grid; if setup fails, the form closes without
    ''' turning them back on.
    ''' </summary>
    Private Sub DepartmentLevelForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        If Not initForms() Then
            Me.Close()
            Exit Sub
        End If
        m_bDoEvents = True

    End Sub
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm추가.Click
        If Not m_bDoEvents Then Exit Sub
        process추가()
    End Sub
    Private Sub pm수정_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not m_bDoEvents Then Exit Sub
        process수정()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm삭제.Click
        If Not m_bDoEvents Then Exit Sub
        process폐기()
    End Sub
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm새로고치기.Click
        If Not m_bDoEvents Then Exit Sub
        process새로고치기()
    End Sub

    ''' <summary>
    ''' Moving to another cell loads the destination row, e.NewRow, into the shared buffer rather
    ''' than the row being left.
    ''' </summary>
    Private Sub spread부서단계_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread부서단계.LeaveCell
        If Not m_bDoEvents Then Exit Sub
        Try
            g_작업환경.화면보호기_시작시간 = Now
            getValueSpread부서단계(e.NewRow)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


    ''' <summary>
    ''' Ending a cell edit saves the active row at once, so each edited cell triggers its own
    ''' validation and database update.
    ''' </summary>
    Private Sub spread부서단계_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread부서단계.EditModeOff
        If Not m_bDoEvents Then Exit Sub
        do기록()
    End Sub


    ''' <summary>
    ''' Ctrl+N adds, F2 edits, F4 discards, F5 refreshes and Escape closes; N pressed without Ctrl
    ''' is not intercepted.
    ''' </summary>
    Private Sub spread부서단계_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread부서단계.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.N
                    If e.Control Then
                        process추가()
                        Exit Sub
                    End If
                Case Keys.F2
                    process수정()
                Case Keys.F4
                    process폐기()
                Case Keys.F5
                    process새로고치기()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The tool keys match the ones given tooltips in setToolTips.
    ''' </summary>
    Private Sub ToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If Not m_bDoEvents Then Exit Sub

        Select Case e.Tool.Key
            Case "추가"
                process추가()
            Case "수정"
                process수정()
            Case "폐기"
                process폐기()
            Case "새로고치기"
                process새로고치기()
            Case "닫기"
                process닫기()
        End Select
    End Sub


End Class
