' Runs a dialog for editing permission checkboxes in FarPoint Spread grids, with one tab listing
' screens and another listing users. Load first checks the operator's own permission through
' m_사용권한, which may throw and close the form. It then styles the four grids and fills each list,
' along with the permission grid for that list's active row. Selecting a list row copies it into
' m_화면정보 or m_직원마스터, and those fields decide what the matching permission grid loads and saves.
' Checkbox edits flag the row in column 11 and enable btn적용; leaving a list row, pressing 적용 or
' pressing 확인 saves inside a database transaction, while m_bDoEvents keeps handlers idle during
' load and saves.
Imports FarPoint.Win

Public Class DialogForm7011
    ''' <summary>
    ''' Passed as the screen identifier to every load, save and status call below. cls공통.getScrId
    ''' turns it into the screen number used for the operator's own permission check.
    ''' </summary>
    Public Const SCR_ID As String = "7011-사용권한 설정"
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True only by Load's failure path, just before the form closes itself.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    Public m_str화면번호 As String = ""

    ''' <summary>
    ''' Holds the screen row most recently read from spread화면리스트. Its 화면번호 decides which rows
    ''' spread사용자권한 loads and saves.
    ''' </summary>
    Private m_화면정보 As New cls화면정보
    ''' <summary>
    ''' Holds the user row most recently read from spread사용자리스트. Its 사용자아이디 decides which rows
    ''' spread화면권한 loads and saves.
    ''' </summary>
    Private m_직원마스터 As New cls직원마스터
    ''' <summary>
    ''' Used for the operator's own permission check in setAuthority and for loading and saving both
    ''' permission grids.
    ''' </summary>
    Private m_사용권한 As New cls사용권한("")

    ''' <summary>
    ''' Every handler that starts with a m_bDoEvents check returns at once while this is False: from
    ''' construction until Load succeeds, and during each save. If Load fails it stays False, so
    ''' only Closing, Deactivate, Activated, MouseMove and the permission-grid LeaveCell handlers
    ''' still act.
    ''' </summary>
    Dim m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Styles the four grids. The two list grids get locked, sortable text columns: four for
    ''' screens and two for users. Both permission grids get twelve columns; 0, 1 and 11 are locked
    ''' text, and 2 through 10 are centred two-state checkboxes.
    ''' </summary>
    Private Sub initSpreadFirst()
        ' One cell-type instance of each kind is shared by every column it is assigned to.
        Dim textColumnStandard As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim colorStandard As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        ' Two-state, so a checkbox holds only True or False. The click handlers below compare its
        ' text with "false".
        colorStandard.ThreeState = False
        Dim textStandard As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType

        spread사용자권한.ActiveSheet.RowHeader.DefaultStyle.CellType = textStandard
        spread사용자리스트.ActiveSheet.RowHeader.DefaultStyle.CellType = textStandard
        spread화면권한.ActiveSheet.RowHeader.DefaultStyle.CellType = textStandard
        spread화면리스트.ActiveSheet.RowHeader.DefaultStyle.CellType = textStandard

        Dim sheetStyle화면리스트 As FarPoint.Win.Spread.SheetView = spread화면리스트.ActiveSheet
        sheetStyle화면리스트.ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
        sheetStyle화면리스트.RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
        sheetStyle화면리스트.SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
        sheetStyle화면리스트.GrayAreaBackColor = System.Drawing.Color.White
        sheetStyle화면리스트 = Nothing

        ' Columns 0 to 3 line up with the four fields that getValueSpreadRow화면리스트 reads.
        For i As Integer = 0 To 3 Step 1
            Dim sheet화면리스트 As FarPoint.Win.Spread.SheetView = spread화면리스트.ActiveSheet
            sheet화면리스트.Columns(i).CellType = textColumnStandard
            sheet화면리스트.Columns(i).Locked = True
            sheet화면리스트.Columns(i).AllowAutoSort = True
            sheet화면리스트.Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            sheet화면리스트 = Nothing
        Next

        Dim sheetStyle사용자리스트 As FarPoint.Win.Spread.SheetView = spread사용자리스트.ActiveSheet
        sheetStyle사용자리스트.ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
        sheetStyle사용자리스트.RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
        sheetStyle사용자리스트.SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
        sheetStyle사용자리스트.GrayAreaBackColor = System.Drawing.Color.White
        sheetStyle사용자리스트 = Nothing

        ' Columns 0 and 1 line up with the two fields that getValueSpreadRow사용자리스트 reads.
        For i As Integer = 0 To 1 Step 1
            Dim sheet사용자리스트 As FarPoint.Win.Spread.SheetView = spread사용자리스트.ActiveSheet
            sheet사용자리스트.Columns(i).CellType = textColumnStandard
            sheet사용자리스트.Columns(i).Locked = True
            sheet사용자리스트.Columns(i).AllowAutoSort = True
            sheet사용자리스트.Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            sheet사용자리스트 = Nothing
        Next

        Dim sheetStyle사용자권한 As FarPoint.Win.Spread.SheetView = spread사용자권한.ActiveSheet
        sheetStyle사용자권한.ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
        sheetStyle사용자권한.RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
        sheetStyle사용자권한.SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
        sheetStyle사용자권한.GrayAreaBackColor = System.Drawing.Color.White
        ' All twelve columns get the text type first, and the checkbox type then replaces it on
        ' columns 2 to 10. Reversing the order would turn the checkboxes back into text.
        For i As Integer = 0 To 11 Step 1
            sheetStyle사용자권한.Columns(i).CellType = textColumnStandard
            sheetStyle사용자권한.Columns(i).AllowAutoSort = True
            sheetStyle사용자권한.Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Next
        ' Columns 0, 1 and 11 stay read-only for the user. Column 11 is written only by code, with
        ' "Y", whenever a row's checkboxes change.
        sheetStyle사용자권한.Columns(0).Locked = True
        sheetStyle사용자권한.Columns(1).Locked = True
        sheetStyle사용자권한.Columns(11).Locked = True
        ' In the handlers below, column 2 is driven by the 모든권한 checkboxes, 3 by 추가, 4 by 수정, 5 by
        ' 삭제, 6 by 조회, 7 by 인쇄 and 10 by 거부. Columns 8 and 9 change only as part of column 2's
        ' group.
        sheetStyle사용자권한.Columns(2).CellType = colorStandard
        sheetStyle사용자권한.Columns(3).CellType = colorStandard
        sheetStyle사용자권한.Columns(4).CellType = colorStandard
        sheetStyle사용자권한.Columns(5).CellType = colorStandard
        sheetStyle사용자권한.Columns(6).CellType = colorStandard
        sheetStyle사용자권한.Columns(7).CellType = colorStandard
        sheetStyle사용자권한.Columns(8).CellType = colorStandard
        sheetStyle사용자권한.Columns(9).CellType = colorStandard
        sheetStyle사용자권한.Columns(10).CellType = colorStandard
        sheetStyle사용자권한.Columns(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        sheetStyle사용자권한.Columns(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        sheetStyle사용자권한.Columns(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        sheetStyle사용자권한.Columns(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        sheetStyle사용자권한.Columns(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        sheetStyle사용자권한.Columns(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        sheetStyle사용자권한.Columns(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        sheetStyle사용자권한.Columns(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        sheetStyle사용자권한.Columns(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        sheetStyle사용자권한 = Nothing

        ' Same layout as spread사용자권한, so column numbers mean the same in both permission grids.
        Dim sheetStyle화면권한 As FarPoint.Win.Spread.SheetView = spread화면권한.ActiveSheet
        sheetStyle화면권한.ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
        sheetStyle화면권한.RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
        sheetStyle화면권한.SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
        sheetStyle화면권한.GrayAreaBackColor = System.Drawing.Color.White
        For i As Integer = 0 To 11 Step 1

            sheetStyle화면권한.Columns(i).CellType = textColumnStandard
            sheetStyle화면권한.Columns(i).AllowAutoSort = True
            sheetStyle화면권한.Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Next
        sheetStyle화면권한.Columns(0).Locked = True
        sheetStyle화면권한.Columns(1).Locked = True
        sheetStyle화면권한.Columns(11).Locked = True
        sheetStyle화면권한.Columns(2).CellType = colorStandard
        sheetStyle화면권한.Columns(3).CellType = colorStandard
        sheetStyle화면권한.Columns(4).CellType = colorStandard
        sheetStyle화면권한.Columns(5).CellType = colorStandard
        sheetStyle화면권한.Columns(6).CellType = colorStandard
        sheetStyle화면권한.Columns(7).CellType = colorStandard
        sheetStyle화면권한.Columns(8).CellType = colorStandard
        sheetStyle화면권한.Columns(9).CellType = colorStandard
        sheetStyle화면권한.Columns(10).CellType = colorStandard
        sheetStyle화면권한.Columns(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        sheetStyle화면권한.Columns(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        sheetStyle화면권한.Columns(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        sheetStyle화면권한.Columns(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        sheetStyle화면권한.Columns(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        sheetStyle화면권한.Columns(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        sheetStyle화면권한.Columns(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        sheetStyle화면권한.Columns(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        sheetStyle화면권한.Columns(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        sheetStyle화면권한 = Nothing

        ' Applied with False to all four grids after their styles are set.
        cls공통.spread키재정의(spread화면리스트, False)
        cls공통.spread키재정의(spread사용자리스트, False)
        cls공통.spread키재정의(spread사용자권한, False)
        cls공통.spread키재정의(spread화면권한, False)
    End Sub
    ''' <summary>
    ''' Runs after setAuthority in initForms, so disabling btn적용 here overrides whatever
    ''' setAuthority enabled. 적용 therefore starts off, and only an edit turns it on.
    ''' </summary>
    Private Sub initFirst()
        '자주 변하지 않는 Object Property를 설정한다.
        cls공통.set윈도우제목(Me, SCR_ID)
        btn적용.Enabled = False
        initSpreadFirst()
        Me.BackColor = g_작업환경.윈도우_배경색상
    End Sub
    Private Sub enableAllButton(ByVal bVal As Boolean)
        btn확인.Enabled = bVal
        btn적용.Enabled = bVal
    End Sub
    ''' <summary>
    ''' Sets the buttons from the operator's own permission record for this screen. The admin id,
    ''' 수정권한 or 모든권한 enables both buttons, while a 거부 flag or a failed read throws. The 거부 check
    ''' comes before 수정 and 모든권한, so a denial outranks them. A thrown exception reaches Load's
    ''' Catch, which closes the form.
    ''' </summary>
    Private Sub setAuthority()
        ' Both buttons start disabled, so a record with none of the checked flags leaves the
        ' dialog unable to save.
        Me.enableAllButton(False)
        With m_사용권한
            ' The operator's id and the screen number derived from SCR_ID select the record read
            ' next.
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디

            ' A False result here leads to the same exception as a 거부 flag.
            If .read사용권한레코드 = True Then
                ' Checked before the 거부 flag, so the admin id gets both buttons even if its record
                ' carries a denial.
                If .사용자아이디 = Common.관리자ID Then
                    Me.enableAllButton(True)
                    Exit Sub
                End If
                If .have거부권한 = True Then
                    Throw New System.Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If
                If .have수정권한 = True Then
                    btn확인.Enabled = True
                    btn적용.Enabled = True
                End If
                If .have모든권한 = True Then
                    Me.enableAllButton(True)
                End If
            Else
                Throw New System.Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub
    ''' <summary>
    ''' setAuthority must run first. If it throws, the grids are never styled or filled, and Load
    ''' closes the form.
    ''' </summary>
    Private Sub initForms()
        Me.Text = SCR_ID

        setAuthority()
        Call initFirst()

    End Sub
    ''' <summary>
    ''' Copies the four text cells of a screen-list row into m_화면정보. Callers pass either the active
    ''' row or a LeaveCell row.
    ''' </summary>
    Private Sub getValueSpreadRow화면리스트(ByVal row As Integer)
        With spread화면리스트.ActiveSheet
            m_화면정보.화면번호 = .Cells(row, 0).Text
            m_화면정보.화면제목 = .Cells(row, 1).Text
            m_화면정보.화면설명 = .Cells(row, 2).Text
            m_화면정보.비고 = .Cells(row, 3).Text
        End With
    End Sub
    ''' <summary>
    ''' Copies the id and name cells of a user-list row into m_직원마스터, whose 사용자아이디 keys the per-user
    ''' grid.
    ''' </summary>
    Private Sub getValueSpreadRow사용자리스트(ByVal row As Integer)
        With spread사용자리스트.ActiveSheet
            m_직원마스터.사용자아이디 = .Cells(row, 0).Text
            m_직원마스터.직원명 = .Cells(row, 1).Text
        End With
    End Sub
    ''' <summary>
    ''' Reloads the screen list, reselects a row and loads spread사용자권한 for that row. An exception
    ''' ends the work without a message, and the cursor is still reset after the Try.
    ''' </summary>
    Private Sub display화면리스트()
        Dim i1화면리스트Row As Integer = -1
        Dim i1화면리스트ActiveRow As Integer = 0
        Try
            Me.Cursor = Cursors.WaitCursor
            If (Me.spread화면권한.ActiveSheet.RowCount >= 1) Then
                i1화면리스트Row = Me.spread화면리스트.ActiveSheet.ActiveRowIndex
            End If
            m_화면정보.loadSpread화면리스트(SCR_ID, Me.spread화면리스트, "화면번호", False)

            If (Me.spread화면리스트.ActiveSheet.RowCount > 0) Then
                ' The earlier active row is kept only if it still fits in the reloaded list. For
                ' example, row 5 with a reload of 3 rows falls back to row 0, and the starting
                ' value of -1 also gives row 0.
                If (i1화면리스트Row >= 0 And i1화면리스트Row < Me.spread화면리스트.ActiveSheet.RowCount) Then
                    i1화면리스트ActiveRow = i1화면리스트Row
                End If
                Me.spread화면리스트.ActiveSheet.ActiveRowIndex = i1화면리스트ActiveRow
                Call getValueSpreadRow화면리스트(i1화면리스트ActiveRow)
                Call display사용자권한()
            Else
                ' With no screens, the dependent permission grid is emptied so it cannot show an
                ' earlier screen's rows.
                Me.spread사용자권한.ActiveSheet.RowCount = 0
                Me.spread화면리스트.Refresh()
            End If
        Catch ex As Exception

        End Try
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Same flow as display화면리스트 for the user tab: reload, reselect, copy the row into m_직원마스터,
    ''' then load spread화면권한 for that user.
    ''' </summary>
    Private Sub display사용자리스트()
        Dim i1사용자리스트Row As Integer = -1
        Dim i1사용자리스트ActiveRow As Integer = 0
        Try
            Me.Cursor = Cursors.WaitCursor
            If (Me.spread화면권한.ActiveSheet.RowCount >= 1) Then
                i1사용자리스트Row = Me.spread사용자리스트.ActiveSheet.ActiveRowIndex
            End If
            m_직원마스터.loadSpread사용자리스트(SCR_ID, Me.spread사용자리스트)

            If (Me.spread사용자리스트.ActiveSheet.RowCount > 0) Then
                If (i1사용자리스트Row >= 0 And i1사용자리스트Row < Me.spread사용자리스트.ActiveSheet.RowCount) Then
                    i1사용자리스트ActiveRow = i1사용자리스트Row
                End If
                Me.spread사용자리스트.ActiveSheet.ActiveRowIndex = i1사용자리스트ActiveRow
                Call getValueSpreadRow사용자리스트(i1사용자리스트ActiveRow)
                Call display화면권한()
            Else
                ' With no users, spread화면권한 is emptied.
                Me.spread화면권한.ActiveSheet.RowCount = 0
                Me.spread사용자리스트.Refresh()
            End If
        Catch ex As Exception

        End Try
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Loads spread사용자권한 for the screen number currently in m_화면정보, so that field must be set
    ''' first. It restores the cursor it found, which leaves a caller's wait cursor in place.
    ''' </summary>
    Private Sub display사용자권한()
        Dim oldCursor As Cursor
        oldCursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        m_사용권한.loadSpread사용자권한(SCR_ID, Me.spread사용자권한, m_화면정보.화면번호, False)
        Me.Cursor = oldCursor
    End Sub
    ''' <summary>
    ''' Loads spread화면권한 for the user id currently in m_직원마스터, so that field must be set first.
    ''' </summary>
    Private Sub display화면권한()
        Dim oldCursor As Cursor
        oldCursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        m_사용권한.loadSpread화면권한(SCR_ID, Me.spread화면권한, m_직원마스터.사용자아이디, False)
        Me.Cursor = oldCursor
    End Sub
    ''' <summary>
    ''' Saves spread사용자권한 inside one transaction. List row row is read into m_화면정보 first, so the
    ''' save uses the screen whose rows were edited rather than whichever row is active now.
    ''' </summary>
    Private Sub save사용자권한(ByVal row As Integer)
        Dim 저장할값 As Boolean
        저장할값 = False

        ' Tracks whether a transaction is open, so every exit path commits or rolls back at most
        ' once.
        Dim bTrans As Boolean = False

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Keeps grid and checkbox handlers idle while the save runs. It is switched back on at
            ' the end on every path.
            m_bDoEvents = False

            Me.getValueSpreadRow화면리스트(row)

            DatabaseManager.beginTrans()
            bTrans = True
            저장할값 = m_사용권한.saveSpread사용자권한(SCR_ID, Me.spread사용자권한, m_화면정보.화면번호)

            ' Exit Try leaves bTrans True, so the check after End Try rolls the transaction back.
            If 저장할값 = False Then Exit Try

            If bTrans = True Then
                DatabaseManager.commitTrans()
            End If
            bTrans = False

            저장할값 = True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            저장할값 = False
            ' An exception thrown before beginTrans leaves bTrans False, so nothing is rolled
            ' back. An exception after it rolls the open transaction back before the message is
            ' shown.
            If bTrans = True Then
                DatabaseManager.rollbackTrans()
            End If
            bTrans = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Reached only by the Exit Try path above, because a commit or the Catch has already set
        ' bTrans to False.
        If bTrans = True And 저장할값 = False Then
            DatabaseManager.rollbackTrans()
        End If
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' Same transaction flow as save사용자권한, but for spread화면권한 and the user read from list row row
    ''' into m_직원마스터.
    ''' </summary>
    Private Sub save화면권한(ByVal row As Integer)
        Dim 저장할값 As Boolean
        저장할값 = False

        Dim bTrans As Boolean = False

        Try
            Me.Cursor = Cursors.WaitCursor
            m_bDoEvents = False

            ' Done before beginTrans, so the save is keyed to the user whose rows were edited.
            Me.getValueSpreadRow사용자리스트(row)

            DatabaseManager.beginTrans()
            bTrans = True
            저장할값 = m_사용권한.saveSpread화면권한(SCR_ID, Me.spread화면권한, m_직원마스터.사용자아이디)

            If 저장할값 = False Then Exit Try

            If bTrans = True Then
                DatabaseManager.commitTrans()
            End If
            bTrans = False

            저장할값 = True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            저장할값 = False
            If bTrans = True Then
                DatabaseManager.rollbackTrans()
            End If
            bTrans = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bTrans = True And 저장할값 = False Then
            DatabaseManager.rollbackTrans()
        End If
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

#Region " Windows Form 디자이너에서 생성한 코드 "

    ''' <summary>
    ''' m_bDoEvents is False from here until Load succeeds, so events raised while the designer
    ''' controls initialise do nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'Windows Form 디자이너에 필요합니다.
        InitializeComponent()
        'InitializeComponent() 호출뒤에 초기화 코드를 추가하십시오.
        m_bDoEvents = False
    End Sub

#End Region

    ''' <summary>
    ''' Closing, Deactivate and Activated each pass SCR_ID and an empty string to
    ''' cls작업상태.update작업상태.
    ''' </summary>
    Private Sub frm7011_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm7011_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    ''' <summary>
    ''' Any mouse movement over the form resets g_작업환경.화면보호기_시작시간, as do activation, the LeaveCell
    ''' handlers and btn적용.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    Private Sub frm7011_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = System.DateTime.Now

        Call cls작업상태.update작업상태(SCR_ID, "")

        ' On the first activation only, switches to the Hangul IME when g_작업환경.b한글IME is set.
        ' Clearing m_bFirstRun makes later activations skip this.
        If m_bFirstRun = True Then
            If g_작업환경.b한글IME = True Then Me.ImeMode = Windows.Forms.ImeMode.Hangul
            m_bFirstRun = False
        End If
    End Sub
    ''' <summary>
    ''' True until the first Activated event has run.
    ''' </summary>
    Private m_bFirstRun As Boolean = True

    ''' <summary>
    ''' Runs setup, then fills both tabs; display화면리스트 goes on to load spread사용자권한, and
    ''' display사용자리스트 loads spread화면권한. m_bDoEvents is switched on only after all of this, so the
    ''' fills trigger no saves.
    ''' </summary>
    Private Sub frm7011_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        Try
            initForms()
            Call display화면리스트()
            Call display사용자리스트()
        Catch ex As Exception
            ' Any setup exception lands here, including the denial thrown by setAuthority. The
            ' form then closes with m_bDoEvents still False.
            m_b오류발생 = True
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Leaving a screen row first saves edits for the row being left (e.Row), then reads e.NewRow
    ''' and reloads spread사용자권한. The order matters: save사용자권한 puts e.Row into m_화면정보, and the later
    ''' read replaces it with e.NewRow.
    ''' </summary>
    Private Sub spread화면리스트_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread화면리스트.LeaveCell
        If Not m_bDoEvents Then Return
        Try
            g_작업환경.화면보호기_시작시간 = DateTime.Now
            ' Both buttons are on only when setAuthority granted edit rights and an edit has
            ' enabled btn적용 since the last save. Otherwise nothing is saved, and the reload
            ' replaces the grid contents.
            If btn확인.Enabled = True And btn적용.Enabled = True Then
                Call save사용자권한(e.Row)
                ' Disabled after the save whether it succeeded or not, so the next row change
                ' saves nothing until another edit.
                btn적용.Enabled = False
            End If
            Call getValueSpreadRow화면리스트(e.NewRow)
            Call display사용자권한()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for the user tab: save spread화면권한 for e.Row's user, then load it for e.NewRow.
    ''' </summary>
    Private Sub spread사용자리스트_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread사용자리스트.LeaveCell
        If Not m_bDoEvents Then Return
        Try
            g_작업환경.화면보호기_시작시간 = DateTime.Now
            If btn확인.Enabled = True And btn적용.Enabled = True Then
                Call save화면권한(e.Row)
                btn적용.Enabled = False
            End If
            Call getValueSpreadRow사용자리스트(e.NewRow)
            Call display화면권한()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Handles a checkbox click in spread사용자권한 for the screen held in m_화면정보. The row is flagged
    ''' "Y" in column 11, and clicks on columns 2 and 10 also change other columns of that row.
    ''' </summary>
    Private Sub spread사용자권한_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread사용자권한.ButtonClicked
        If Not m_bDoEvents Then Return
        Dim value As String = spread사용자권한.ActiveSheet.Cells(e.Row, e.Column).Text
        ' The clicked cell's text is written back as its formula, and the cascades below copy that
        ' same text.
        spread사용자권한.ActiveSheet.Cells(e.Row, e.Column).Formula = value

        spread사용자권한.ActiveSheet.Cells(e.Row, 11).Text = "Y"

        ' Column 2 copies its value to columns 3 to 9 and clears column 10; for example, ticking
        ' it gives True in columns 2 to 9 and False in 10. Ticking column 10 clears columns 2 to
        ' 9, while unticking it changes nothing else.
        Select Case e.Column
            Case 2
                spread사용자권한.ActiveSheet.Cells(e.Row, 3).Formula = value
                spread사용자권한.ActiveSheet.Cells(e.Row, 4).Formula = value
                spread사용자권한.ActiveSheet.Cells(e.Row, 5).Formula = value
                spread사용자권한.ActiveSheet.Cells(e.Row, 6).Formula = value
                spread사용자권한.ActiveSheet.Cells(e.Row, 7).Formula = value
                spread사용자권한.ActiveSheet.Cells(e.Row, 8).Formula = value
                spread사용자권한.ActiveSheet.Cells(e.Row, 9).Formula = value
                spread사용자권한.ActiveSheet.Cells(e.Row, 10).Formula = "False"
            Case 10

                ' Any text other than "false", in any letter case, counts as ticked.
                If value.ToLower <> "false" Then
                    value = "False"
                    '스프레드 홈 마스터의 해당 행의 사용자 모든 권한은 디폴트로 False로 설정한다.
                    '화면 기능 측면에서는 특정행의 거부가 체크되면 부수적으로 모든 사용자 권한을 False처리하라고 했지만,
                    spread사용자권한.ActiveSheet.Cells(e.Row, 3).Formula = value
                    spread사용자권한.ActiveSheet.Cells(e.Row, 4).Formula = value
                    spread사용자권한.ActiveSheet.Cells(e.Row, 5).Formula = value
                    spread사용자권한.ActiveSheet.Cells(e.Row, 6).Formula = value
                    spread사용자권한.ActiveSheet.Cells(e.Row, 7).Formula = value
                    spread사용자권한.ActiveSheet.Cells(e.Row, 8).Formula = value
                    spread사용자권한.ActiveSheet.Cells(e.Row, 9).Formula = value
                    spread사용자권한.ActiveSheet.Cells(e.Row, 2).Formula = value
                End If
            Case Else
        End Select
        ' btn적용 turns on only while btn확인 is on, and in this form only setAuthority enables btn확인.
        If btn확인.Enabled = True Then btn적용.Enabled = True
    End Sub

    ''' <summary>
    ''' Same rules as spread사용자권한_ButtonClicked, applied to the per-user grid spread화면권한.
    ''' </summary>
    Private Sub spread화면권한_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread화면권한.ButtonClicked
        If Not m_bDoEvents Then Return

        Dim value As String = spread화면권한.ActiveSheet.Cells(e.Row, e.Column).Text
        spread화면권한.ActiveSheet.Cells(e.Row, e.Column).Formula = value

        spread화면권한.ActiveSheet.Cells(e.Row, 11).Text = "Y"
        Select Case e.Column
            Case 2
                With spread화면권한.ActiveSheet
                    .Cells(e.Row, 3).Formula = value
                    .Cells(e.Row, 4).Formula = value
                    .Cells(e.Row, 5).Formula = value
                    .Cells(e.Row, 6).Formula = value
                    .Cells(e.Row, 7).Formula = value
                    .Cells(e.Row, 8).Formula = value
                    .Cells(e.Row, 9).Formula = value
                    .Cells(e.Row, 10).Formula = "False"
                End With
            Case 10
                If value.ToLower <> "false" Then
                    value = "False"
                    '스프레드 홈 마스터의 해당 행의 사용자 모든 권한은 디폴트로 False로 설정한다.
                    '화면 기능 측면에서는 특정행의 거부가 체크되면 부수적으로 모든 사용자 권한을 False처리하라고 했지만,
                    With spread화면권한.ActiveSheet
                        .Cells(e.Row, 3).Formula = value
                        .Cells(e.Row, 4).Formula = value
                        .Cells(e.Row, 5).Formula = value
                        .Cells(e.Row, 6).Formula = value
                        .Cells(e.Row, 7).Formula = value
                        .Cells(e.Row, 8).Formula = value
                        .Cells(e.Row, 9).Formula = value
                        .Cells(e.Row, 2).Formula = value
                    End With
                End If
            Case Else
        End Select
        If btn확인.Enabled = True Then btn적용.Enabled = True
    End Sub

    ''' <summary>
    ''' Saves the pending edits of the tab in front, then closes the dialog.
    ''' </summary>
    Private Sub btn확인_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn확인.Click
        If Not m_bDoEvents Then Return
        ' Without edit rights, the button does nothing.
        If btn확인.Enabled = False Then Exit Sub

        ' Saves only if an edit has enabled btn적용 since the last save.
        If btn적용.Enabled = True Then
            ' When the tab page is utp1, the screen-side grid is saved. Any other page, or no
            ' active tab, saves spread화면권한 for the active user row.
            If Not (Me.utc1.ActiveTab Is Nothing) AndAlso Me.utc1.ActiveTab.TabPage Is Me.utp1 Then
                Call save사용자권한(Me.spread화면리스트.ActiveSheet.ActiveRowIndex)
            Else
                Call save화면권한(Me.spread사용자리스트.ActiveSheet.ActiveRowIndex)
            End If
        End If

        ' Closes even when the save failed, because both save methods report errors only through
        ' disErrMsg.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the active tab's grid for the active list row and leaves the dialog open.
    ''' </summary>
    Private Sub btn적용_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn적용.Click
        If Not m_bDoEvents Then Return
        g_작업환경.화면보호기_시작시간 = DateTime.Now

        If btn확인.Enabled = False Then Exit Sub
        If btn적용.Enabled = False Then Exit Sub

        ' The tab keys "화면별" and "사용자별" choose the grid, and other keys do nothing. An empty list
        ' exits before any row index is read.
        Select Case utc1.ActiveTab.Key
            Case "화면별"
                If Me.spread화면리스트.ActiveSheet.RowCount <= 0 Then
                    Exit Sub
                End If
                Call save사용자권한(Me.spread화면리스트.ActiveSheet.ActiveRowIndex)
            Case "사용자별"
                If Me.spread사용자리스트.ActiveSheet.RowCount <= 0 Then
                    Exit Sub
                End If

                Call save화면권한(Me.spread사용자리스트.ActiveSheet.ActiveRowIndex)
            Case Else
        End Select

    End Sub

    Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click
        If Not m_bDoEvents Then Return
        Me.Close()
    End Sub
    ''' <summary>
    ''' Applies 모든권한 to every row of spread화면권한, the same way a click on column 2 does. Columns 2 to
    ''' 9 get the checkbox state, column 10 is cleared, and each row is flagged "Y" in column 11.
    ''' </summary>
    Private Sub chk전체화면모든권한_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk전체화면모든권한.CheckedChanged
        If Not m_bDoEvents Then Return
        With spread화면권한.ActiveSheet
            Dim value As String
            For row As Integer = 0 To .RowCount - 1 Step 1
                ' Although recomputed on each pass, value depends only on the checkbox, so every
                ' row gets the same value.
                value = "False"
                If chk전체화면모든권한.Checked = True Then
                    value = "True"
                End If
                .Cells(row, 2).Formula = value
                .Cells(row, 3).Formula = value
                .Cells(row, 4).Formula = value
                .Cells(row, 5).Formula = value
                .Cells(row, 6).Formula = value
                .Cells(row, 7).Formula = value
                .Cells(row, 8).Formula = value
                .Cells(row, 9).Formula = value
                .Cells(row, 10).Formula = "False"
                .Cells(row, 11).Text = "Y"
            Next
            ' An empty grid changes nothing, but btn적용 is still enabled whenever btn확인 is on.
            If btn확인.Enabled = True Then btn적용.Enabled = True
        End With

    End Sub
    ''' <summary>
    ''' Sets only column 10 on every row to the checkbox state. Unlike a single click on column 10,
    ''' it leaves columns 2 to 9 as they are.
    ''' </summary>
    Private Sub chk전체화면거부_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk전체화면거부.CheckedChanged
        If Not m_bDoEvents Then Return
        With spread화면권한.ActiveSheet
            Dim value As String
            For row As Integer = 0 To .RowCount - 1 Step 1
                value = "False"
                If chk전체화면거부.Checked = True Then
                    value = "True"
                End If
                .Cells(row, 10).Formula = value
                .Cells(row, 11).Text = "Y"
            Next
            If btn확인.Enabled = True Then btn적용.Enabled = True
        End With

    End Sub
    ''' <summary>
    ''' Same as chk전체화면모든권한, but for spread사용자권한, whose rows belong to the screen held in m_화면정보.
    ''' </summary>
    Private Sub chk전체사용자모든권한_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk전체사용자모든권한.CheckedChanged
        If Not m_bDoEvents Then Return
        With spread사용자권한.ActiveSheet
            Dim value As String
            For row As Integer = 0 To .RowCount - 1 Step 1
                value = "False"
                If chk전체사용자모든권한.Checked = True Then
                    value = "True"
                End If
                .Cells(row, 2).Formula = value
                .Cells(row, 3).Formula = value
                .Cells(row, 4).Formula = value
                .Cells(row, 5).Formula = value
                .Cells(row, 6).Formula = value
                .Cells(row, 7).Formula = value
                .Cells(row, 8).Formula = value
                .Cells(row, 9).Formula = value
                .Cells(row, 10).Formula = "False"
                .Cells(row, 11).Text = "Y"
            Next
            If btn확인.Enabled = True Then btn적용.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Bulk 거부 for spread사용자권한. Only column 10 changes; columns 2 to 9 keep their values.
    ''' </summary>
    Private Sub chk전체사용자거부_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk전체사용자거부.CheckedChanged
        If Not m_bDoEvents Then Return
        With spread사용자권한.ActiveSheet
            Dim value As String
            For row As Integer = 0 To .RowCount - 1 Step 1
                value = "False"
                If chk전체사용자거부.Checked = True Then
                    value = "True"
                End If
                .Cells(row, 10).Formula = value
                .Cells(row, 11).Text = "Y"
            Next

            If btn확인.Enabled = True Then btn적용.Enabled = True
        End With

    End Sub

    ''' <summary>
    ''' Switching tabs reloads that tab's list and its permission grid, keeping the active row when
    ''' it still fits.
    ''' </summary>
    Private Sub utc1_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles utc1.SelectedTabChanged
        If Not m_bDoEvents Then Return
        Dim strActiveTabKey As String = e.Tab.Key

        Select Case strActiveTabKey
            Case "화면별"
                Call display화면리스트()
            Case "사용자별"
                Call display사용자리스트()
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Cell moves inside the permission grids only reset the screen-saver start time; saves are
    ''' triggered from the list grids and the buttons.
    ''' </summary>
    Private Sub spread사용자권한_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread사용자권한.LeaveCell
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    Private Sub spread화면권한_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread화면권한.LeaveCell
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    ''' <summary>
    ''' Sets column 6 to the checkbox state on every spread사용자권한 row and flags each row in column
    ''' 11.
    ''' </summary>
    Private Sub chk전체사용자조회권한_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk전체사용자조회권한.CheckedChanged
        If Not m_bDoEvents Then Return
        With spread사용자권한.ActiveSheet
            Dim value As String
            For row As Integer = 0 To .RowCount - 1 Step 1
                value = "False"
                If chk전체사용자조회권한.Checked = True Then
                    value = "True"
                End If
                .Cells(row, 6).Formula = value
                .Cells(row, 11).Text = "Y"
            Next

            If btn확인.Enabled = True Then btn적용.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Sets column 6 to the checkbox state on every spread화면권한 row and flags each row in column 11.
    ''' </summary>
    Private Sub chk전체화면조회권한_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk전체화면조회권한.CheckedChanged
        If Not m_bDoEvents Then Return
        With spread화면권한.ActiveSheet
            Dim value As String
            For row As Integer = 0 To .RowCount - 1 Step 1
                value = "False"
                If chk전체화면조회권한.Checked = True Then
                    value = "True"
                End If
                .Cells(row, 6).Formula = value
                .Cells(row, 11).Text = "Y"
            Next

            If btn확인.Enabled = True Then btn적용.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Sets column 3 to the checkbox state on every spread사용자권한 row and flags each row.
    ''' </summary>
    Private Sub chk전체사용자추가권한_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk전체사용자추가권한.CheckedChanged
        If Not m_bDoEvents Then Return
        With spread사용자권한.ActiveSheet
            Dim value As String
            For row As Integer = 0 To .RowCount - 1 Step 1
                value = "False"
                If chk전체사용자추가권한.Checked = True Then
                    value = "True"
                End If
                .Cells(row, 3).Formula = value
                .Cells(row, 11).Text = "Y"
            Next
            If btn확인.Enabled = True Then btn적용.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Sets column 4 to the checkbox state on every spread사용자권한 row and flags each row.
    ''' </summary>
    Private Sub chk전체사용자수정권한_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk전체사용자수정권한.CheckedChanged
        If Not m_bDoEvents Then Return
        With spread사용자권한.ActiveSheet
            Dim value As String
            For row As Integer = 0 To .RowCount - 1 Step 1
                value = "False"
                If chk전체사용자수정권한.Checked = True Then
                    value = "True"
                End If
                .Cells(row, 4).Formula = value
                .Cells(row, 11).Text = "Y"
            Next
            If btn확인.Enabled = True Then btn적용.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Sets column 5 to the checkbox state on every spread사용자권한 row and flags each row.
    ''' </summary>
    Private Sub chk전체사용자삭제권한_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk전체사용자삭제권한.CheckedChanged
        If Not m_bDoEvents Then Return
        With spread사용자권한.ActiveSheet
            Dim value As String
            For row As Integer = 0 To .RowCount - 1 Step 1
                value = "False"
                If chk전체사용자삭제권한.Checked = True Then
                    value = "True"
                End If
                .Cells(row, 5).Formula = value
                .Cells(row, 11).Text = "Y"
            Next
            If btn확인.Enabled = True Then btn적용.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Sets column 7 to the checkbox state on every spread사용자권한 row and flags each row.
    ''' </summary>
    Private Sub chk전체사용자인쇄권한_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk전체사용자인쇄권한.CheckedChanged
        If Not m_bDoEvents Then Return
        With spread사용자권한.ActiveSheet
            Dim value As String
            For row As Integer = 0 To .RowCount - 1 Step 1
                value = "False"
                If chk전체사용자인쇄권한.Checked = True Then
                    value = "True"
                End If
                .Cells(row, 7).Formula = value
                .Cells(row, 11).Text = "Y"
            Next
            If btn확인.Enabled = True Then btn적용.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Sets column 3 to the checkbox state on every spread화면권한 row and flags each row. Column 2 is
    ''' not recomputed, so it can disagree with 3 to 9 afterwards.
    ''' </summary>
    Private Sub chk전체화면추가권한_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk전체화면추가권한.CheckedChanged
        If Not m_bDoEvents Then Return
        With spread화면권한.ActiveSheet
            Dim value As String
            For row As Integer = 0 To .RowCount - 1 Step 1
                value = "False"
                If chk전체화면추가권한.Checked = True Then
                    value = "True"
                End If
                .Cells(row, 3).Formula = value
                .Cells(row, 11).Text = "Y"
            Next
            If btn확인.Enabled = True Then btn적용.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Sets column 4 to the checkbox state on every spread화면권한 row and flags each row.
    ''' </summary>
    Private Sub chk전체화면수정권한_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk전체화면수정권한.CheckedChanged
        If Not m_bDoEvents Then Return
        With spread화면권한.ActiveSheet
            Dim value As String
            For row As Integer = 0 To .RowCount - 1 Step 1
                value = "False"
                If chk전체화면수정권한.Checked = True Then
                    value = "True"
                End If
                .Cells(row, 4).Formula = value
                .Cells(row, 11).Text = "Y"
            Next
            If btn확인.Enabled = True Then btn적용.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Sets column 5 to the checkbox state on every spread화면권한 row and flags each row.
    ''' </summary>
    Private Sub chk전체화면삭제권한_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk전체화면삭제권한.CheckedChanged
        If Not m_bDoEvents Then Return
        With spread화면권한.ActiveSheet
            Dim value As String
            For row As Integer = 0 To .RowCount - 1 Step 1
                value = "False"
                If chk전체화면삭제권한.Checked = True Then
                    value = "True"
                End If
                .Cells(row, 5).Formula = value
                .Cells(row, 11).Text = "Y"
            Next
            If btn확인.Enabled = True Then btn적용.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Sets column 7 to the checkbox state on every spread화면권한 row and flags each row. It enables
    ''' btn적용 only when btn확인 is on.
    ''' </summary>
    Private Sub chk전체화면인쇄권한_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk전체화면인쇄권한.CheckedChanged
        If Not m_bDoEvents Then Return
        With spread화면권한.ActiveSheet
            Dim value As String
            For row As Integer = 0 To .RowCount - 1 Step 1
                value = "False"
                If chk전체화면인쇄권한.Checked = True Then
                    value = "True"
                End If
                .Cells(row, 7).Formula = value
                .Cells(row, 11).Text = "Y"
            Next
            If btn확인.Enabled = True Then btn적용.Enabled = True
        End With
    End Sub

End Class
