' Maintains a list of bank codes and names in a FarPoint spread grid. The user can add, edit,
' discard, restore and permanently delete entries through toolbar tools, keys and a context menu.
' Before each database call, getValueSpread copies a row's cells into the shared m_cls은행 object,
' so every write, flag update or delete acts on the row read last. Hidden column 3 is an edit
' marker: it is set to "Y" when a cell edit ends and cleared after a successful save. LeaveCell,
' Leave and the closing check all write rows back. Many handlers return early while m_bDoEvents is
' False; it stays False until Load completes and is cleared during discard and restore.
Option Strict Off
Option Explicit On

Public Class BankInfoForm
	Inherits System.Windows.Forms.Form
	'   [상수 정의]
	
    Public Const ScreenId As String = "6211-은행정보" '화면 ID
	
	'   [변수 정의]
	
	'호출하는 Form의 ID
    Public m_strCallerID As String = ""
	
	'화면내에서 오류발생 유무를 설정하기 위해 필요한 변수
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' One instance is reused for every row. getValueSpread overwrites its code, name and discard
    ''' flag, and its update, write and delete methods then work from those values.
    ''' </summary>
    Dim m_cls은행 As New cls은행
    ''' <summary>
    ''' False from construction until Load finishes. It is also reset to False while a discard or
    ''' restore runs, so the gated handlers do nothing in that window.
    ''' </summary>
    Private m_bDoEvents As Boolean = False '이벤트 막기
	
    ''' <summary>
    ''' Makes Activated run the first search, IME setup and grid focus on the first activation only,
    ''' not each time the form regains focus.
    ''' </summary>
    Private m_bFirstRun As Boolean = True


    ''' <summary>
    ''' Every column becomes a locked, sortable, non-wrapping text column, so a row is editable only
    ''' after process추가 or process수정 unlocks it. Column 0 holds the code and column 1 the name.
    ''' Column 2 is the discard flag and column 3 is the edit marker; getValueSpread and the save
    ''' handlers read these by index.
    ''' </summary>
    Private Sub initSpread()
        '6la615a1-------------------------------------------(시작)
        Dim celltype22 As New FarPoint.Win.Spread.CellType.TextCellType
        Dim celltype29 As FarPoint.Win.Spread.CellType.TextCellType

        Dim i As Integer

        celltype22.WordWrap = False

        '왼쪽 끝 행머리글구간 
        celltype29 = New FarPoint.Win.Spread.CellType.TextCellType
        spread은행리스트.ActiveSheet.RowHeader.DefaultStyle.CellType = celltype29

        With spread은행리스트.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = System.Drawing.Color.White

            For i = 0 To .ColumnCount - 1
                .Columns(i).Locked = True
                .Columns(i).AllowAutoSort = True
                .Columns(i).CellType = celltype22
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next i
            ' Columns 2 and 3 are hidden, so the user never sees or types into the discard flag or
            ' the edit marker.
            .Columns(3).Locked = True
            .Columns(3).Visible = False
            .Columns(2).Visible = False
        End With

        '스프레드에서 엔터키 누르면 다음셀로 이동
        spread키재정의(spread은행리스트, True)
        '6la615a1-------------------------------------------(끝)

    End Sub


    ''' <summary>
    ''' The tool keys here must match the keys ToolsManager_ToolClick dispatches on.
    ''' </summary>
    Private Sub setToolsTip()

        With ToolsManager
            .Tools("추가").SharedProps.ToolTipText = "신규 은행정보을 추가합니다."
            .Tools("수정").SharedProps.ToolTipText = "선택한 은행정보를 수정합니다."
            .Tools("폐기").SharedProps.ToolTipText = "선택한 은행정보를 폐기합니다."
            .Tools("닫기").SharedProps.ToolTipText = clsToolTip.MSG_닫기
        End With

    End Sub
	
    ''' <summary>
    ''' Sets the title first, then prepares the grid, then the tooltips. Nothing here touches the
    ''' database; the first load happens in Activated.
    ''' </summary>
    Private Sub initFirst()
        ' 화면의 타이틀을 설정한다.
        set윈도우제목(Me, ScreenId)
        '스프레드 시트를 Init
        initSpread()
        '도움말 Tools Popup
        setToolsTip()

    End Sub

    Private Sub initDialogItems()
    End Sub

	'설명: 화면의 리소스를 초기화 한다.
    Public Sub initForms()

        initFirst()
        initDialogItems()

        Return
    End Sub

    ''' <summary>
    ''' Reloads the grid through m_cls은행, passing the checked state of pm폐기된자료 so the list follows
    ''' that menu toggle. Exceptions are not caught here and reach process검색.
    ''' </summary>
    Private Sub loadSpread()
        Dim success As Boolean = True

        With m_cls은행
            success = .loadSpread은행리스트(ScreenId, spread은행리스트, pm폐기된자료.Checked)
        End With
    End Sub
    ''' <summary>
    ''' Copies columns 0, 1 and 2 of the given row into m_cls은행, trimmed, after checknull with "S".
    ''' A row at or past RowCount returns early, leaving the object with whatever row was read
    ''' before.
    ''' </summary>
    Private Sub getValueSpread(ByVal row As Integer)
        Dim v As FarPoint.Win.Spread.SheetView

        If row >= spread은행리스트.ActiveSheet.RowCount Then Exit Sub

        v = spread은행리스트.ActiveSheet

        m_cls은행.은행코드 = Trim(checknull(v.Cells(row, 0).Text, "S"))
        m_cls은행.은행명 = Trim(checknull(v.Cells(row, 1).Text, "S"))
        m_cls은행.폐기여부 = Trim(checknull(v.Cells(row, 2).Text, "S"))

        v = Nothing
    End Sub

    '조회 작업 처리
    Private Sub process검색()
        ' The cursor reset sits after End Try, so it runs whether the load succeeds or the error
        ' dialog is shown.
        Try
            '처리중커서
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            Call loadSpread()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        'Cursor를 되돌림
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    '추가 작업 처리
    Private Sub process추가()
        ' Appends one blank row at the end; with 5 rows, the new row gets index 5. It unlocks that
        ' row and starts editing in column 0, so the code is typed first. Nothing is written to
        ' the database here; LeaveCell or Leave saves the row later.
        Dim currRow As Integer

        Try

            With spread은행리스트.ActiveSheet
                currRow = .RowCount
                .AddRows(currRow, 1)
                .Rows(currRow).Locked = False
                .ActiveRowIndex = currRow
                .ActiveColumnIndex = 0
            End With
            spread은행리스트.StartCellEditing(New System.EventArgs, False)

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    '수정 작업 처리
    Private Sub process수정()
        ' Unlocks the active row and starts editing the current cell; an empty grid returns
        ' without change.
        Dim currRow As Integer, currCol As Integer

        With spread은행리스트.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
            currRow = .ActiveRowIndex
            currCol = .ActiveColumnIndex

            .Rows(currRow).Locked = False
            spread은행리스트.StartCellEditing(New System.EventArgs, False)
        End With
    End Sub

    ''' <summary>
    ''' One toolbar tool serves both discard and restore. When pm폐기된자료_Click has changed its caption
    ''' to "복원", the work goes to process복원. Otherwise the active row is read, the user confirms,
    ''' and the discard flag is set to "Y" inside a transaction. Start, success and failure are
    ''' logged when discard logging is on.
    ''' </summary>
    Private Sub process폐기()
        Dim a_strMsg As String, a_strWorkName As String
        Dim success As Boolean = True
        Dim ts As Boolean = False
        Dim a_b폐기 As Boolean = True

        Try

            If ToolsManager.Tools("폐기").SharedProps.Caption = "복원" Then
                a_b폐기 = False
            End If

            If a_b폐기 = False Then
                process복원()
                Exit Sub
            End If

            With spread은행리스트.ActiveSheet
                '입력된 행이 없으면 취소
                If .RowCount <= 0 Then Exit Try
                Call getValueSpread(.ActiveRowIndex)

                ' Declining returns before m_bDoEvents is cleared or a transaction opens, so there
                ' is nothing to undo.
                If MsgBox("정말로 폐기 하겠습니까?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If

                If g_작업환경.b로그기록여부_폐기 Then
                    a_strWorkName = "자료 폐기"
                    a_strMsg = "은행정보 폐기 [" & m_cls은행.은행명 & "," & m_cls은행.은행코드 & "]"
                    Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, a_strMsg & " 시작", a_strWorkName, "1", "", 0)
                End If

                ' Set back to True after End Try on every path that reaches it, including Exit Try
                ' and exceptions.
                m_bDoEvents = False

                '트랜잭션 시작
                DatabaseManager.beginTrans()
                ts = True

                success = m_cls은행.update폐기여부(ScreenId, "Y")
                ' Exit Try leaves ts True and success False, which skips the commit. The check
                ' after End Try then rolls the transaction back.
                If success = False Then
                    Exit Try
                End If

                If ts Then
                    DatabaseManager.commitTrans()
                End If
                ' Clearing ts after the commit keeps the catch block and the post-Try check from
                ' rolling back committed work.
                ts = False

                If g_작업환경.b로그기록여부_폐기 Then
                    Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, a_strMsg & " 성공", a_strWorkName, "1", "", 0)
                End If
            End With

        Catch ex As Exception
            success = False
            '롤백
            If ts Then
                DatabaseManager.rollbackTrans()
            End If
            ts = False

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

        '트랜잭션
        If ts And Not success Then DatabaseManager.rollbackTrans()

        m_bDoEvents = True
        ' a_strMsg and a_strWorkName are set only when discard logging is on, and the same flag
        ' guards this call. With an empty grid, success stays True, so no failure is logged.
        If Not success And g_작업환경.b로그기록여부_폐기 Then
            Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, a_strMsg & " 실패", a_strWorkName, "1", "", 0)
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the discard path: sets the discard flag to "N" with the same transaction, logging
    ''' and m_bDoEvents handling, but without a confirmation prompt. In this form it is reached only
    ''' from process폐기.
    ''' </summary>
    Private Sub process복원()
        Dim a_strMsg As String, a_strWorkName As String
        Dim success As Boolean = True
        Dim ts As Boolean = False

        Try

            With spread은행리스트.ActiveSheet
                '입력된 행이 없으면 취소
                If .RowCount <= 0 Then Exit Try
                Call getValueSpread(.ActiveRowIndex)

                If g_작업환경.b로그기록여부_폐기 Then
                    a_strWorkName = "자료 복원"
                    a_strMsg = "은행정보 복원 [" & m_cls은행.은행명 & "," & m_cls은행.은행코드 & "]"
                    Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, a_strMsg & " 시작", a_strWorkName, "1", "", 0)
                End If

                m_bDoEvents = False

                '트랜잭션 시작
                DatabaseManager.beginTrans()
                ts = True

                success = m_cls은행.update폐기여부(ScreenId, "N")
                ' A False result takes the same Exit Try route as in process폐기, and the check
                ' after End Try rolls back.
                If success = False Then
                    Exit Try
                End If

                If ts Then
                    DatabaseManager.commitTrans()
                End If
                ts = False

                If g_작업환경.b로그기록여부_폐기 Then
                    Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, a_strMsg & " 성공", a_strWorkName, "1", "", 0)
                End If
            End With

        Catch ex As Exception
            success = False
            '롤백
            If ts Then
                DatabaseManager.rollbackTrans()
            End If
            ts = False

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

        '트랜잭션
        If ts And Not success Then DatabaseManager.rollbackTrans()

        m_bDoEvents = True
        If Not success And g_작업환경.b로그기록여부_폐기 Then
            Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, a_strMsg & " 실패", a_strWorkName, "1", "", 0)
        End If

    End Sub

    '닫기 작업 처리
    Private Sub process닫기()
        ' Closing the form raises frm6211_Closing, which offers to save marked rows first.
        Me.Close()
    End Sub
	
    ''' <summary>
    ''' InitializeComponent must run before any control is used, because every handler works with
    ''' the designer-created grid and toolbar.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에서 필요합니다.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs the unsaved-row check before the work status is cleared. e.Cancel is never set, so the
    ''' form closes whatever the user answers or the save result.
    ''' </summary>
    Private Sub frm6211_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Call check수정여부()
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' Clears the work status whenever the form loses focus.
    ''' </summary>
    Private Sub frm6211_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub

    '마우스나 키보드가 조작되면 시작시간을 변경하여준다
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Any mouse movement over the form resets the screen-saver start time.
        g_작업환경.화면보호기_시작시간 = Now()
    End Sub

    ''' <summary>
    ''' Each activation resets the screen-saver timer and work status. Only the first activation
    ''' switches to Hangul IME when configured, loads the list and focuses the grid.
    ''' </summary>
    Private Sub frm6211_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        g_작업환경.화면보호기_시작시간 = Now()
        cls작업상태.update작업상태(ScreenId, "")

        If m_bFirstRun = True Then
            m_bFirstRun = False
            If g_작업환경.b한글IME Then
                Me.ImeMode = System.Windows.Forms.ImeMode.Hangul
            End If

            '조회 작업 처리
            process검색()


            ' 첫번째 Column Focus
            spread은행리스트.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Only a successful initForms opens the m_bDoEvents gate. On an exception the error is shown,
    ''' m_b오류발생 is set and the form closes itself.
    ''' </summary>
    Private Sub frm6211_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim success As Boolean = True

        Try

            '화면 Init Function 호출
            initForms()

        Catch ex As Exception
            success = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If success = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If

        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Toggles its own check mark and reloads the grid with the new state. It then sets the shared
    ''' tool's caption to "폐기" or "복원", which process폐기 reads to choose its action. The tool is
    ''' disabled when the reloaded grid is empty.
    ''' </summary>
    Private Sub pm폐기된자료_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm폐기된자료.Click
        If m_bDoEvents = False Then Exit Sub

        pm폐기된자료.Checked = Not pm폐기된자료.Checked

        process검색()

        With ToolsManager.Tools("폐기").SharedProps
            If pm폐기된자료.Checked = False Then
                .Caption = "폐기"
            Else
                .Caption = "복원"
            End If

            If spread은행리스트.ActiveSheet.RowCount <= 0 Then
                .Enabled = False
            Else
                .Enabled = True
            End If
        End With
    End Sub

    '-------------------------------------------------------
    ' 도구 클릭 이벤트 처리 루틴
    '-------------------------------------------------------
    Private Sub ToolsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub

        ' Tool keys other than the four listed are ignored.
        Select Case e.Tool.Key
            Case "추가" ' 추가
                process추가()
            Case "수정" ' 수정
                process수정()
            Case "폐기" ' 삭제
                process폐기()
            Case "닫기" ' 닫기
                process닫기()
        End Select

    End Sub

    ''' <summary>
    ''' Escape closes the form, Ctrl+N adds a row, and F2 unlocks the active row. Enter moves from
    ''' code to name in the same row, then from name to the code of the next row. On the last row's
    ''' name column it appends a row instead; with 3 rows and the cursor at row 2, column 1, Enter
    ''' calls process추가 and a row 3 appears.
    ''' </summary>
    Private Sub spread은행리스트_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread은행리스트.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Dim currRow As Integer, currCol As Integer

        With spread은행리스트.ActiveSheet
            Select Case e.KeyValue
                Case Keys.Escape
                    process닫기()
                Case Keys.Enter
                    currRow = .ActiveRowIndex
                    currCol = .ActiveColumnIndex
                    Select Case currCol
                        Case 0
                            .ActiveColumnIndex = 1
                        Case 1
                            If currRow >= .RowCount - 1 Then
                                process추가()
                            Else
                                currRow = currRow + 1
                                .ActiveRowIndex = currRow
                                .ActiveColumnIndex = 0
                            End If
                    End Select
                Case Keys.N
                    If e.Control = True Then
                        process추가()
                    End If
                Case Keys.F2
                    process수정()
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Finishing an edit in column 0 or 1 sets the row's marker in column 3 to "Y". Navigation then
    ''' follows the same rule as Enter, so ending an edit of the last row's name appends another
    ''' blank row.
    ''' </summary>
    Private Sub spread은행리스트_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread은행리스트.EditModeOff

        If m_bDoEvents = False Then Exit Sub

        Dim currRow As Integer, currCol As Integer
        With spread은행리스트.ActiveSheet
            currRow = .ActiveRowIndex
            currCol = .ActiveColumnIndex
            Select Case currCol
                Case 0
                    .Cells(currRow, 3).Text = "Y"
                    .ActiveColumnIndex = 1
                Case 1
                    .Cells(currRow, 3).Text = "Y"
                    If currRow >= .RowCount - 1 Then
                        process추가()
                    Else
                        currRow = currRow + 1
                        .ActiveRowIndex = currRow
                        .ActiveColumnIndex = 0
                    End If
            End Select
        End With
    End Sub

    '6la615a1-------------------------------------------(시작)
    Private Sub check수정여부()

        Dim success As Boolean = False
        Dim flag수정된자료가있음 As Boolean = False

        Dim i As Integer

        '수정된자료가 있는지 확인한다.
        With spread은행리스트.ActiveSheet
            For i = 0 To .RowCount - 1
                If (Trim(.Cells(i, 0).Text) <> "") And (Trim(.Cells(i, 3).Text) = "Y") Then
                    flag수정된자료가있음 = True
                    Exit For
                End If
            Next
        End With

        If (flag수정된자료가있음 = False) Then
            Exit Sub
        Else
            If MsgBox("수정된 자료가 있습니다. 기록하겠습니까?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If

        Dim a_strMsg As String, a_strWork As String

        Try

            Dim sql_message As String = ""

            If g_작업환경.b로그기록여부_등록 Then
                a_strWork = "자료 갱신"
                a_strMsg = "은행정보 갱신"
                Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, a_strMsg & " 시작", a_strWork, "1", "", 0)
            End If

            '트랜잭션
            DatabaseManager.beginTrans()
            ' success tracks whether the transaction is open: True after begin, False after
            ' commit. The catch therefore rolls back only an uncommitted transaction.
            success = True

            With spread은행리스트.ActiveSheet
                For i = 0 To .RowCount - 1
                    If (Trim(.Cells(i, 0).Text) <> "") And (Trim(.Cells(i, 3).Text) = "Y") Then
                        Call getValueSpread(i)
                        ' Collects "[name,code] " for each row written; the text is appended to
                        ' the success log entry.
                        sql_message = sql_message & "[" & m_cls은행.은행명 & "," & m_cls은행.은행코드 & "] "
                        If m_cls은행.write레코드(ScreenId, DatabaseManager.cls기록종류.갱신, False) = False Then
                            Throw New Exception("은행정보를 기록하지 못했습니다.")
                        End If
                        .Cells(i, 3).Text = ""

                    End If
                Next
            End With


            If success Then
                DatabaseManager.commitTrans()
                success = False
            End If

            If g_작업환경.b로그기록여부_등록 Then
                a_strMsg = "은행정보 갱신 " & sql_message
                Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, a_strMsg & " 성공", a_strWork, "1", "", 0)
            End If

        Catch ex As Exception
            If success = True Then
                DatabaseManager.rollbackTrans()
            End If
            success = False

            If g_작업환경.b로그기록여부_등록 Then
                Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, a_strMsg & " 실패", a_strWork, "1", "", 0)
            End If

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    '6la615a1-------------------------------------------(끝)

    Private Sub spread은행리스트_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread은행리스트.Leave
        ' When focus leaves the grid, only the active row is saved, and only if its marker is "Y".
        ' There is no transaction. On success the marker is cleared and the row relocked.
        If m_bDoEvents = False Then Exit Sub

        Dim success As Boolean = True
        Dim currRow As Integer
        Dim a_strMsg As String, a_strWork As String

        Try


            With spread은행리스트.ActiveSheet
                If .RowCount <= 0 Then Exit Sub

                currRow = .ActiveRowIndex
                If Trim(.Cells(currRow, 3).Text) = "Y" Then
                    Call getValueSpread(currRow)

                    If g_작업환경.b로그기록여부_등록 Then
                        a_strWork = "자료 갱신"
                        a_strMsg = "은행정보 갱신 [" & m_cls은행.은행명 & "," & m_cls은행.은행코드 & "]"
                        Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, a_strMsg & " 시작", a_strWork, "1", "", 0)
                    End If

                    ' On a False result the marker stays "Y", so check수정여부 will offer the row
                    ' again at close if its code is nonblank.
                    success = m_cls은행.write레코드(ScreenId, DatabaseManager.cls기록종류.갱신, True)
                    If success = False Then
                        Exit Try
                    End If
                    .Cells(currRow, 3).Text = ""
                    .Rows(currRow).Locked = True
                    If g_작업환경.b로그기록여부_등록 Then
                        Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, a_strMsg & " 성공", a_strWork, "1", "", 0)
                    End If
                End If
            End With


        Catch ex As Exception
            success = False

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If success = False And g_작업환경.b로그기록여부_등록 = True Then
            Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, a_strMsg & " 실패", a_strWork, "1", "", 0)
        End If

    End Sub

    ''' <summary>
    ''' Runs on every cell exit without the m_bDoEvents gate, and resets the screen-saver timer
    ''' first. It writes the row being left whenever its code is nonblank and the code cell's Locked
    ''' is False, whatever the marker says.
    ''' </summary>
    Private Sub spread은행리스트_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread은행리스트.LeaveCell

        Dim a_strMsg As String, a_strWork As String
        Dim success As Boolean = True


        g_작업환경.화면보호기_시작시간 = Now()

        Try


            With spread은행리스트.ActiveSheet
                If .RowCount <= 0 Then Exit Try

                If Trim(.Cells(e.Row, 0).Text) <> "" And Not .Cells(e.Row, 0).Locked Then

                    Call getValueSpread(e.Row)

                    If g_작업환경.b로그기록여부_등록 Then
                        a_strWork = "자료 갱신"
                        a_strMsg = "은행정보 갱신 [" & m_cls은행.은행명 & "," & m_cls은행.은행코드 & "]"
                        Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, a_strMsg & " 시작", a_strWork, "1", "", 0)
                    End If

                    success = m_cls은행.write레코드(ScreenId, DatabaseManager.cls기록종류.갱신, True)
                    If success = False Then
                        Exit Try
                    End If
                    ' The row is relocked only when moving to another row. Leaving (4,0) for (4,1)
                    ' saves row 4 but keeps it editable; leaving (4,1) for (5,0) saves and locks
                    ' it.
                    If e.Row <> e.NewRow Then
                        .Rows(e.Row).Locked = True
                    End If
                    .Cells(e.Row, 3).Text = ""
                    If g_작업환경.b로그기록여부_등록 Then
                        Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, a_strMsg & " 성공", a_strWork, "1", "", 0)
                    End If
                End If
            End With

        Catch ex As Exception
            success = False

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If success = False And g_작업환경.b로그기록여부_등록 = True Then
            Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, a_strMsg & " 실패", a_strWork, "1", "", 0)
        End If

    End Sub

    ''' <summary>
    ''' Switches the grid's IME to Alpha in the code column and Hangul in the name column; other
    ''' columns keep the current mode.
    ''' </summary>
    Private Sub spread은행리스트_EnterCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EnterCellEventArgs) Handles spread은행리스트.EnterCell
        If m_bDoEvents = False Then Exit Sub

        With spread은행리스트.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
            Select Case e.Column
                Case 0
                    spread은행리스트.ImeMode = System.Windows.Forms.ImeMode.Alpha
                Case 1
                    spread은행리스트.ImeMode = System.Windows.Forms.ImeMode.Hangul
            End Select
        End With
    End Sub

    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup
    End Sub

    ''' <summary>
    ''' Permanently deletes the active row's entry after two checks. It refuses when cls은행계좌.exist은행
    ''' reports the code as in use, then requires Yes in a warning dialog. After a successful delete
    ''' it logs and reloads the list. A False result from delete레코드 exits the Try and logs the
    ''' failure.
    ''' </summary>
    Private Sub pm영구삭제_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm영구삭제.Click
        Dim a_strMsg As String, a_strWork As String
        Dim success As Boolean = True
        Dim a_cls은행계좌 As cls은행계좌

        If m_bDoEvents = False Then Exit Sub

        Try

            With spread은행리스트.ActiveSheet
                If .RowCount <= 0 Then Exit Sub

                getValueSpread(.ActiveRowIndex)

                a_cls은행계좌 = New cls은행계좌(ScreenId)
                If cls은행계좌.exist은행(ScreenId, m_cls은행.은행코드) Then
                    MsgBox("은행계좌에서 사용 중인 은행코드입니다." & Chr(13) & Chr(10) & _
                           "사용 중인 은행코드는 삭제할 수 없습니다.", MsgBoxStyle.Exclamation)

                    Exit Sub
                End If

                If MsgBox("삭제한 후 복원할 수 없습니다." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & _
                          "정말로 삭제하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "삭제작업 확인") = MsgBoxResult.Yes Then

                    '로그기록
                    If g_작업환경.b로그기록여부_폐기 Then
                        a_strWork = "자료 삭제"
                        a_strMsg = "은행정보 영구삭제 [" & m_cls은행.은행명 & "," & m_cls은행.은행코드 & "]"
                        Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, a_strMsg & " 시작", a_strWork, "1", "", 0)
                    End If

                    '삭제한다
                    success = m_cls은행.delete레코드(ScreenId, True)
                    If success = False Then Exit Try    ' 6la615a1

                    '로그기록
                    If g_작업환경.b로그기록여부_폐기 Then
                        Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, a_strMsg & " 성공", a_strWork, "1", "", 0)
                    End If

                    '조회한다.
                    Call process검색()
                End If

            End With

        Catch ex As Exception
            success = False

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' The message variables are set only inside the same logging branch, so this failure entry
        ' has its text whenever the flag is on and the delete was attempted.
        If success = False And g_작업환경.b로그기록여부_폐기 = True Then
            Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, a_strMsg & " 실패", a_strWork, "1", "", 0)
        End If

    End Sub
End Class
