' Lists product records loaded by m_cls상품 in a FarPoint Spread grid and lets the user link each
' row to a product master record, create master records for unlinked rows, tidy product names, or
' unlink rows. Load runs initForms (title, permissions, tooltips, grid layout, cleared fields) and
' then process검색, which copies the search checkboxes and text into m_cls상품 and reloads the grid.
' Toolbar clicks are routed through utbm1_ToolClick to the process methods, and each data-changing
' one calls process검색 again once it succeeds. The m_bDoEvents flag is shared by every event
' handler: they return at once while it is False, which happens during loading, during a search
' and while a checkbox is set from code. Finishing an edit in grid column 8 opens
' ProductSelectForm and writes the chosen master product back to that row and its record.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Common

Public Class DanawaProductForm
    ''' <summary>
    ''' Passed to every helper class, to getScrId for the permission lookup, and to the work-state
    ''' and error helpers, so changing it changes which permission record is read.
    ''' </summary>
    Public Const ScreenId As String = "2401-다나와 상품정보"
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True only when Load fails, just before the form closes itself, so the public field
    ''' can be read after the form is gone.
    ''' </summary>
    Public m_b오류발생 As Boolean = False

    Private m_사용권한 As New cls사용권한("")
    ''' <summary>
    ''' While False, every event handler returns at once. Load, process검색 and the two search
    ''' checkboxes clear it so that events raised by their own work are ignored.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Shared by searching, 품명정리, 매칭해제 and grid edits. It holds the search conditions, and during
    ''' an edit it holds the fields of the row being changed.
    ''' </summary>
    Private m_cls상품 As New cls다나와상품정보(ScreenId)
    ''' <summary>
    ''' Reused by each column 8 edit to load the master product picked in ProductSelectForm.
    ''' </summary>
    Private m_cls만상상품 As New cls상품마스터(ScreenId)

    ''' <summary>
    ''' Category name for products created by 만상상품으로등록하기. The category is looked up by this name and
    ''' is created if it does not exist yet.
    ''' </summary>
    Public Const 다나와분류명 As String = "다나와분류"

    ''' <summary>
    ''' Activated fires every time the form regains focus, so this flag limits maximizing and
    ''' focusing the search box to the first activation.
    ''' </summary>
    Private m_bFirstRun As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub setToolTips()
        With ToolbarsManager
            .Tools("만상상품찾기").SharedProps.ToolTipText = "만상의 상품정보에서 상품명이 일치하는 상품을 찾아 대입합니다."
            .Tools("만상상품으로등록하기").SharedProps.ToolTipText = "매칭되지 않은 다나와 상품을 만상의 상품으로 일괄등록합니다." & vbNewLine _
                                                                    & "상품분류는 [" & 다나와분류명 & "]로 지정됩니다."
            .Tools("품명정리").SharedProps.ToolTipText = "다나와 상품정보의 품명에 포함된 연속된 공백을 제거하여" & vbNewLine _
                                                        & "중복된 상품을 정리합니다." & vbNewLine _
                                                        & "이 작업은 만상의 상품정보에는 영향을 주지 않습니다." & vbNewLine _
                                                        & "이미 승인처리된 매출자료는 승인을 취소한 후 이 작업을" & vbNewLine _
                                                        & "실행한 후에 다시 승인처리하여 주십시오."
            .Tools("매칭해제").SharedProps.ToolTipText = "매칭된 품목 중에서 만상상품정보에서 삭제된 품목의 매칭을 해제합니다." & vbNewLine _
                                                        & "매칭해제 후 매칭작업을 다시하거나 만상상품으로 등록하기를" & vbNewLine _
                                                        & "실행합니다."
            .Tools("닫기").SharedProps.ToolTipText = "이 화면을 종료합니다."
        End With
    End Sub

    ''' <summary>
    ''' The 닫기 tool is not included, so closing stays available whatever the permissions are.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With ToolbarsManager
            .Tools("만상상품찾기").SharedProps.Enabled = bVal
            .Tools("만상상품으로등록하기").SharedProps.Enabled = bVal
            .Tools("품명정리").SharedProps.Enabled = bVal
            .Tools("매칭해제").SharedProps.Enabled = bVal
        End With
    End Sub

    ''' <summary>
    ''' Buttons start disabled. A missing permission record or a deny right throws, and that
    ''' exception travels up through initFirst and initForms to Load, which closes the form. Only
    ''' full rights enable the buttons; any other record leaves them disabled.
    ''' </summary>
    Private Sub setAuthority()
        Call enableAllButton(False)

        With m_사용권한
            .화면번호 = getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드() Then
                If .have거부권한() Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                ElseIf .have모든권한() Then
                    Call enableAllButton(True)
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Columns 0 to 12 are locked text columns, and columns 0 and 1 are then changed to checkboxes.
    ''' Column 8 is the only unlocked column, which is the one EditModeOff reacts to. Errors are
    ''' shown here and not rethrown, so Load goes on. Load calls this twice, once from initFirst and
    ''' once from initDialogItems.
    ''' </summary>
    Private Sub initSpread()
        Try
            With spread상품목록
                Dim cellType As New TextCellType
                Dim celltype숫자 As New NumberCellType
                Dim cellTypeBoolean As New CheckBoxCellType

                Call setNumCellValue(celltype숫자, 0)

                .ActiveSheet.RowHeader.DefaultStyle.CellType = cellType

                For col As Integer = 0 To 12
                    With .ActiveSheet
                        .Columns(col).Locked = True
                        .Columns(col).CellType = cellType
                        .Columns(col).AllowAutoSort = True
                        .Columns(col).VerticalAlignment = CellVerticalAlignment.Center
                    End With
                Next

                With .ActiveSheet
                    .GrayAreaBackColor = Color.White

                    .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

                    .Columns(0).CellType = cellTypeBoolean
                    .Columns(1).CellType = cellTypeBoolean

                    .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Columns(1).HorizontalAlignment = CellHorizontalAlignment.Center

                    ' The visibility of columns 2, 6 and 7 follows their checkboxes, and the
                    ' matching CheckedChanged handlers keep it in step later.
                    .Columns(2).Visible = chk상품코드.Checked
                    .Columns(6).Visible = chk상품분류.Checked
                    .Columns(7).Visible = chk제조사.Checked

                    .Columns(8).Locked = False
                End With

                Call spread키재정의(spread상품목록, True)

            End With
        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' setAuthority can throw, so the tooltips, colors and grid setup after it run only when the
    ''' user is allowed to use the screen.
    ''' </summary>
    Private Sub initFirst()
        Call set윈도우제목(Me, ScreenId)
        Call setAuthority()
        Call setToolTips()

        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

        Call initSpread()
    End Sub

    Private Sub initDialogItems()
        Call initSpread()
        Call init검색조건()
        Call init검색결과()
    End Sub

    Private Sub initForms()
        Call initFirst()
        Call initDialogItems()
    End Sub

    Private Sub init검색조건()
        ed검색어.Text = ""
    End Sub

    Private Sub init검색결과()
        ed자료개수.Text = ""
    End Sub

    Private Sub set검색결과()
        ' Shows the count with thousands separators, for example 12345 becomes "12,345".
        ed자료개수.Text = Format(m_cls상품.검색결과_n자료개수, "#,##0")
    End Sub

    ''' <summary>
    ''' Must run before loadSpread, because loadSpread filters by the values copied here. The search
    ''' word is trimmed, so a search word made only of spaces becomes "".
    ''' </summary>
    Private Sub get검색조건()
        With m_cls상품
            .검색조건_b전체 = chk전체.Checked
            .검색조건_b매칭 = chk매칭.Checked
            .검색조건_검색어 = Trim(ed검색어.Text)
        End With
    End Sub

    ''' <summary>
    ''' Clears m_bDoEvents while the grid reloads so that grid events raised by loading are ignored.
    ''' Errors are shown as a message. m_bDoEvents is set back to True afterwards whether or not the
    ''' search failed.
    ''' </summary>
    Private Sub process검색()
        Dim bVal As Boolean = True

        Try
            g_작업환경.화면보호기_시작시간 = Date.Now()
            m_bDoEvents = False

            Me.Cursor = Cursors.WaitCursor
            Call get검색조건()
            Call init검색결과()

            bVal = m_cls상품.loadSpread(spread상품목록, StatusBar)

            Call set검색결과()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' The grid is reloaded only when assign완전매칭 returns True; otherwise it keeps its current
    ''' contents.
    ''' </summary>
    Private Sub process만상상품찾기()
        Dim bVal As Boolean = False

        bVal = m_cls상품.assign완전매칭(spread상품목록, StatusBar)

        If bVal Then
            Call process검색()
        End If
    End Sub


    ''' <summary>
    ''' One transaction covers creating the category and registering every unmatched row. Any failed
    ''' write jumps to abort, which skips the commit and rolls back because b처리여부 is still False.
    ''' After a commit, the grid is reloaded.
    ''' </summary>
    Private Sub process만상상품으로등록하기()
        Dim b처리여부 As Boolean = False
        Dim b입력값 As Boolean = False
        Dim b트랜젝션 As Boolean = False

        Dim cls만상분류 As New cls상품분류(ScreenId)

        Dim nRow As Integer
        Dim sVal As String
        Dim cls상품 As cls다나와상품정보
        Dim cls만상 As cls상품마스터

        Try
            beginTrans()
            b트랜젝션 = True

            With cls만상분류
                .상품분류코드 = ""
                .상품분류명 = 다나와분류명
                .상품분류상위코드 = ""
                .상품분류단계 = 1

                ' A False return means the lookup itself failed and the work is abandoned. b입력값 is
                ' passed ByRef and reports whether the category exists; if it does not, it is
                ' inserted with the next free code at level 1 under an empty parent.
                If .exist상품분류(ScreenId, .상품분류명, b입력값) Then
                    If b입력값 = False Then
                        .상품분류코드 = .getMax상품분류코드(.상품분류상위코드, .상품분류단계)
                        If .write상품분류레코드(cls만상분류, cls기록종류.추가, False) = False Then GoTo abort
                    End If

                Else
                    GoTo abort
                End If
            End With

            cls상품 = New cls다나와상품정보(ScreenId)
            cls만상 = New cls상품마스터(ScreenId)

            With spread상품목록.ActiveSheet
                For nRow = 0 To .RowCount - 1
                    ' Only rows whose column 0 value equals "false", ignoring case, are
                    ' registered. Rows showing "true" and any other value are skipped.
                    sVal = Trim(checknull(.GetValue(nRow, 0), "S"))
                    If sVal.ToLower() = "false" Then
                        .ActiveRowIndex = nRow
                        ' Only the product name from column 3 is set before read레코드, so that name
                        ' is what locates the record.
                        cls상품.상품명 = checknull(.GetValue(nRow, 3), "S")
                        If cls상품.read레코드("") = False Then GoTo abort

                        With cls만상
                            .상품분류코드 = cls만상분류.상품분류코드
                            ' A new code is taken for each row after the category code is set, so
                            ' every created product gets its own code inside that category.
                            .상품코드 = .get신규상품코드(cls만상분류.상품분류코드)

                            .상품명 = cls상품.상품명
                            .상품규격 = cls상품.규격
                            .상품단위 = cls상품.단위
                            .매입가격 = cls상품.매입가격
                            .매입가격세액포함여부 = cls상품.매입부가세포함여부
                            .상품도매출가격 = cls상품.도매가격
                            .상품소매출가격 = cls상품.소매가격
                            .상품매출계정코드 = cls계정코드.상품매출

                            If .write상품마스터레코드(cls만상, cls기록종류.추가, False, True, True, True) = False Then GoTo abort
                        End With

                        With cls상품
                            .만상등록여부 = "Y"

                            Call .update만상등록여부()

                            .매칭여부 = "Y"

                            ' These are copied after write상품마스터레코드, so the record stores the code
                            ' that was generated above.
                            .만상_상품분류 = cls만상.상품분류코드
                            .만상_상품코드 = cls만상.상품코드
                            .만상_상품명 = cls만상.상품명
                            .만상_규격 = cls만상.상품규격
                            .만상_단위 = cls만상.상품단위
                            .만상_제조사 = cls만상.상품제조사

                            If .update만상상품정보() = False Then GoTo abort
                        End With

                    End If
                Next
            End With

            ' b트랜젝션 stays True after the commit, but b처리여부 becomes True, so the rollback test at
            ' abort does not fire.
            If b트랜젝션 Then commitTrans()
            b처리여부 = True
        Catch ex As Exception
            b처리여부 = False
            ' Clearing b트랜젝션 here stops the abort label from rolling back a second time.
            If b트랜젝션 Then rollbackTrans()
            b트랜젝션 = False
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

' Reached both by GoTo abort and by falling through after the Try block. b처리여부 tells the two paths
' apart.
abort:
        If b트랜젝션 And b처리여부 = False Then rollbackTrans()
        If b처리여부 = True Then Call process검색()
    End Sub

    ''' <summary>
    ''' There is no transaction and no error handling here; the grid is reloaded right after the
    ''' call.
    ''' </summary>
    Private Sub process품명정리()
        Me.Cursor = Cursors.WaitCursor
        m_cls상품.process품명정리()
        Call process검색()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Commit clears b트랜젝션, so abort only rolls back on a False result. Exceptions are rolled back
    ''' in the Catch without a message, and the grid is then left unrefreshed.
    ''' </summary>
    Private Sub process매칭해제()
        Dim b처리여부 As Boolean = False
        Dim b트랜젝션 As Boolean = False

        Try
            Me.Cursor = Cursors.WaitCursor
            beginTrans()
            b트랜젝션 = True

            b처리여부 = m_cls상품.update삭제된품목_매칭해제()
            If b처리여부 = False Then GoTo abort

            commitTrans()
            b트랜젝션 = False

        Catch ex As Exception
            If b트랜젝션 Then rollbackTrans()
            b트랜젝션 = False
        End Try
abort:
        If b트랜젝션 And b처리여부 = False Then rollbackTrans()
        If b처리여부 Then Call process검색()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the master product fields now held in m_cls상품 into the row, with category, maker,
    ''' name, spec, unit and code in columns 6 to 11. Column 0 is set to "True" and column 12 to
    ''' "Y". Call it only after assign만상상품정보 so that those fields belong to this row.
    ''' </summary>
    Private Sub updateSpread만상상품정보(ByVal row As Integer)
        With spread상품목록.ActiveSheet
            .Cells(row, 0).Formula = "True"
            .Cells(row, 6).Text = m_cls상품.만상_상품분류
            .Cells(row, 7).Text = m_cls상품.만상_제조사
            .Cells(row, 8).Text = m_cls상품.만상_상품명
            .Cells(row, 9).Text = m_cls상품.만상_규격
            .Cells(row, 10).Text = m_cls상품.만상_단위
            .Cells(row, 11).Text = m_cls상품.만상_상품코드
            .Cells(row, 12).Text = "Y"
        End With
    End Sub

    ''' <summary>
    ''' On the last row the active row stays where it is.
    ''' </summary>
    Private Sub process다음행으로이동()
        Dim nRow As Integer
        With spread상품목록.ActiveSheet
            nRow = .ActiveRowIndex
            If nRow < .RowCount - 1 Then
                nRow = nRow + 1
                .ActiveRowIndex = nRow
            End If
        End With
    End Sub


    ''' <summary>
    ''' Closing and Deactivate both clear this screen's work state.
    ''' </summary>
    Private Sub frm2401_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frm2401_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Date.Now()
    End Sub

    ''' <summary>
    ''' Resets the screen saver timer and the work state on every activation. The maximize and
    ''' search box focus happen only the first time.
    ''' </summary>
    Private Sub frm2401_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Date.Now()
        Try
            Call cls작업상태.update작업상태(ScreenId, "")
            If m_bFirstRun Then
                Call setMaximize(Me)
                m_bFirstRun = False

                If g_작업환경.b한글IME Then
                    ed검색어.ImeMode = System.Windows.Forms.ImeMode.Hangul
                End If
                ed검색어.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Critical)
        End Try
    End Sub


    ''' <summary>
    ''' Any exception from initForms, such as the permission check throwing, marks the failure and
    ''' closes the form. process검색 catches its own errors, so a failed first search does not close
    ''' the form.
    ''' </summary>
    Private Sub frm2401_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bVal As Boolean = False

        Try
            m_bDoEvents = False

            Call initForms()
            Call process검색()
            bVal = True
        Catch ex As Exception
            bVal = False
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bVal = False Then
            m_b오류발생 = True
            Me.Close()

            Exit Sub
        End If

        m_bDoEvents = True
    End Sub


    ''' <summary>
    ''' These keys must match the tool keys used in setToolTips and enableAllButton.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        Dim sKey As String = e.Tool.Key

        Select Case sKey
            Case "만상상품찾기"
                Call process만상상품찾기()
            Case "만상상품으로등록하기"
                Call process만상상품으로등록하기()
            Case "품명정리"
                Call process품명정리()
            Case "매칭해제"
                Call process매칭해제()
            Case "닫기"
                Call process닫기()
        End Select
    End Sub

    Private Sub rb전체_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not m_bDoEvents Then Exit Sub
        Call process검색()
    End Sub

    ''' <summary>
    ''' Sets the register button for the row being entered. It is enabled only for users with full
    ''' rights, and only when that row's column 0 is not "true".
    ''' </summary>
    Private Sub spread상품목록_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread상품목록.LeaveCell
        If Not m_bDoEvents Then Exit Sub

        g_작업환경.화면보호기_시작시간 = Date.Now()

        Dim bVal As String = checknull(spread상품목록.ActiveSheet.GetValue(e.NewRow, 0), "S")

        ToolbarsManager.Tools("만상상품으로등록하기").SharedProps.Enabled = m_사용권한.have모든권한()
        If bVal.ToLower() = "true" Then
            ToolbarsManager.Tools("만상상품으로등록하기").SharedProps.Enabled = False
        End If

    End Sub

    Private Sub chk상품코드_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk상품코드.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        With spread상품목록.ActiveSheet
            .Columns(2).Visible = chk상품코드.Checked
        End With
    End Sub

    ''' <summary>
    ''' chk전체 and chk매칭 exclude each other. Setting the other box with m_bDoEvents cleared keeps its
    ''' handler from running a second search, so one change gives exactly one search. This also
    ''' happens when the box is unchecked.
    ''' </summary>
    Private Sub chk전체_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk전체.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        m_bDoEvents = False
        chk매칭.Checked = False
        m_bDoEvents = True

        Call process검색()
    End Sub

    Private Sub chk매칭_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk매칭.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        m_bDoEvents = False
        chk전체.Checked = False
        m_bDoEvents = True

        Call process검색()
    End Sub

    ''' <summary>
    ''' The key handlers form a focus cycle of grid, chk전체, chk매칭, ed검색어 and back to the grid, with
    ''' Escape closing the form.
    ''' </summary>
    Private Sub chk전체_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles chk전체.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Up, Keys.PageUp
                spread상품목록.Focus()

            Case Keys.Down, Keys.PageDown
                chk매칭.Focus()

            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

    Private Sub chk매칭_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles chk매칭.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Up, Keys.PageUp
                chk전체.Focus()

            Case Keys.Down, Keys.PageDown
                ed검색어.Focus()

            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

    Private Sub ed검색어_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Enter
                Call process검색()

            Case Keys.Up, Keys.PageUp
                chk매칭.Focus()

            Case Keys.Down, Keys.PageDown
                spread상품목록.Focus()

            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

    Private Sub btn검색_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Enter
                Call process검색()

            Case Keys.Up, Keys.PageUp
                ed검색어.Focus()

            Case Keys.Down, Keys.PageDown
                spread상품목록.Focus()

            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub


    ''' <summary>
    ''' In the grid, Enter moves to the next row, while PageUp and PageDown both jump to the search
    ''' box.
    ''' </summary>
    Private Sub spread상품목록_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles spread상품목록.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Enter
                Call process다음행으로이동()

            Case Keys.PageUp
                ed검색어.Focus()

            Case Keys.PageDown
                ed검색어.Focus()

            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

    Private Sub chk상품분류_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk상품분류.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        With spread상품목록.ActiveSheet
            .Columns(6).Visible = chk상품분류.Checked
        End With
    End Sub

    Private Sub chk제조사_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk제조사.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        With spread상품목록.ActiveSheet
            .Columns(7).Visible = chk제조사.Checked
        End With
    End Sub

    ''' <summary>
    ''' Only column 8 is handled. If the text is empty, focus moves to column 8 of the next row and
    ''' nothing is saved. Otherwise the text is the search word for ProductSelectForm. A chosen
    ''' product is loaded, copied into m_cls상품, saved and shown in the row. A failed step exits and
    ''' leaves the row unchanged.
    ''' </summary>
    Private Sub spread상품목록_EditModeOff(sender As Object, e As System.EventArgs) Handles spread상품목록.EditModeOff
        If Not m_bDoEvents Then Exit Sub

        Dim nRow As Integer = spread상품목록.ActiveSheet.ActiveRowIndex
        Dim nCol As Integer = spread상품목록.ActiveSheet.ActiveColumnIndex
        Dim b처리여부 As Boolean = False
        Try
            Select Case nCol
                Case 8
                    With spread상품목록.ActiveSheet
                        ' The column 3 name is set first so that update만상상품정보 later acts on this
                        ' row's record.
                        m_cls상품.상품명 = Trim(.Cells(nRow, 3).Text)

                        Dim str검색어 As String = Trim(.Cells(nRow, nCol).Text)

                        If str검색어 = "" Then
                            If nRow < .RowCount - 1 Then
                                nRow = nRow + 1
                                .ActiveRowIndex = nRow
                                .ActiveColumnIndex = 8
                            End If
                            Exit Sub
                        End If

                        Dim frm As New ProductSelectForm

                        With frm
                            .m_strCallerID = getScrId(ScreenId)
                            .m_str검색어 = str검색어

                            .ShowDialog()

                            ' An empty code means the dialog closed without a selection, and
                            ' nothing is changed.
                            If .m_선택된상품코드 <> "" Then
                                m_cls만상상품.상품코드 = .m_선택된상품코드
                                b처리여부 = m_cls만상상품.get레코드(True)
                                If b처리여부 = False Then Exit Sub

                                m_cls상품.assign만상상품정보(m_cls만상상품)
                                b처리여부 = m_cls상품.update만상상품정보()
                                If b처리여부 = False Then Exit Sub

                                Call updateSpread만상상품정보(nRow)
                            End If
                        End With
                    End With
            End Select

            b처리여부 = True
        Catch ex As Exception
            b처리여부 = False
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

End Class
