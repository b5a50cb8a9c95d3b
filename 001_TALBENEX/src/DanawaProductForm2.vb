' Lists Danawa product records in a spread grid and lets the user link each one to a product in
' the 만상 product master. Loading runs initForms, which checks permissions and sets up the grid,
' and then process검색, which copies the search options into m_cls상품 and has it fill the grid and
' the record count. The toolbar actions (matching by name, bulk registration under one category,
' product name cleanup, unmatching deleted items) call into the product objects and then refresh
' the grid by searching again. Finishing an edit in column 8 opens ProductSelectForm, stores the
' chosen master product on the Danawa record and updates that row in place. The m_bDoEvents flag
' keeps event handlers from acting while the code itself changes controls.
Option Strict Off
Option Explicit On

Public Class DanawaProductForm2
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Serves as the key for the permission lookup (through getScrId), the window title, the
    ''' work-state calls and error messages, and is passed to every business object this form
    ''' creates.
    ''' </summary>
    Public Const ScreenId = "2921-다나와 상품정보"

    Public m_strCallerID As String = ""

    ''' <summary>
    ''' Set to True only by the Load handler, when initialization or the first search throws, just
    ''' before the form closes itself.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' Filled in by setAuthority; LeaveCell also asks it again whether the registration button may
    ''' be enabled.
    ''' </summary>
    Private m_사용권한 As cls사용권한 = New cls사용권한("")

    ''' <summary>
    ''' False while loading, searching or toggling the mutually exclusive checkboxes; every event
    ''' handler that checks it exits early when it is False. process검색 always sets it back to True
    ''' when it finishes.
    ''' </summary>
    Private m_bDoEvents As Boolean = False  'again 발생방지 flag

    ''' <summary>
    ''' Holds the search options and result count for the grid, and also acts as the current Danawa
    ''' record when a row is linked in EditModeOff.
    ''' </summary>
    Private m_cls상품 As cls다나와상품정보 = New cls다나와상품정보(ScreenId)

    ''' <summary>
    ''' Reused to load the master product picked in ProductSelectForm before its fields are copied
    ''' onto the Danawa record.
    ''' </summary>
    Private m_cls만상상품 As cls상품마스터 = New cls상품마스터(ScreenId)


    ''' <summary>
    ''' Bulk registration looks up the category by this name and creates it as a top-level category
    ''' if it is not found.
    ''' </summary>
    Public Const 다나와분류명 As String = "다나와분류"

    ''' <summary>
    ''' The tool keys used here must match the keys handled in toolbarsManager_ToolClick.
    ''' </summary>
    Private Sub setToolTips()
        With Me.toolbarsManager
            .Tools("만상상품찾기").SharedProps.ToolTipText = "만상의 상품정보에서 상품명이 일치하는 상품을 찾아 대입합니다."
            .Tools("만상상품으로등록하기").SharedProps.ToolTipText = "매칭되지 않은 다나와 상품을 만상의 상품으로 일괄등록합니다." & vbCrLf _
                                           & "상품분류는 [" & 다나와분류명 & "]로 지정됩니다."
            .Tools("품명정리").SharedProps.ToolTipText = "다나와 상품정보의 품명에 포함된 연속된 공백을 제거하여" & vbCrLf & _
                                                        "중복된 상품을 정리합니다." & vbCrLf & _
                                                        "이 작업은 만상의 상품정보에는 영향을 주지 않습니다." & vbCrLf & _
                                                        "이미 승인처리된 매출자료는 승인을 취소한 후 이 작업을" & vbCrLf & _
                                                        "실행한 후에 다시 승인처리하여 주십시오."
            .Tools("매칭해제").SharedProps.ToolTipText = "매칭된 품목 중에서 만상상품정보에서 삭제된 품목의 매칭을 해제합니다." & vbCrLf & "매칭해제 후 매칭작업을 다시하거나 만상상품으로 등록하기를" & vbCrLf _
                            & "실행합니다."
            .Tools("닫기").SharedProps.ToolTipText = "이 화면을 종료합니다."
        End With
    End Sub


    ''' <summary>
    ''' The 닫기 tool is not in this list, so closing stays available whatever the permissions are.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With Me.toolbarsManager
            .Tools("만상상품찾기").SharedProps.Enabled = bVal
            .Tools("만상상품으로등록하기").SharedProps.Enabled = bVal
            .Tools("품명정리").SharedProps.Enabled = bVal
            .Tools("매칭해제").SharedProps.Enabled = bVal
        End With
    End Sub

    ''' <summary>
    ''' All action buttons are disabled first and are enabled again only when the permission record
    ''' is read and grants full rights. A partial right leaves the form open but read-only. A
    ''' missing record or a deny right throws, and the exception passes up through initFirst and
    ''' initForms to the Load handler, which closes the form.
    ''' </summary>
    Private Sub setAuthority()

        enableAllButton(False)
        With Me.m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = Common.g_작업환경.작업자아이디
            If .read사용권한레코드() = True Then
                If .have거부권한() = True Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                Else
                    If .have모든권한() Then
                        enableAllButton(True)
                    End If
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Makes columns 0 to 12 locked, sortable text columns, then turns columns 0 and 1 into
    ''' checkboxes and sets column visibility from the option checkboxes. Any exception is shown in
    ''' a message box and not rethrown, so loading continues with the grid as it is.
    ''' </summary>
    Private Sub initSpread()
        Try
            Dim aCnt As FarPoint.Win.Spread.CellType.CheckBoxCellType
            Dim txt As New FarPoint.Win.Spread.CellType.TextCellType
            Dim num As New FarPoint.Win.Spread.CellType.NumberCellType

            aCnt = New FarPoint.Win.Spread.CellType.CheckBoxCellType

            cls공통.setNumCellValue(num, 0)

            With Me.spread상품목록
                .ActiveSheet.RowHeader.DefaultStyle.CellType = txt

                Dim i As Integer

                ' Columns 0 to 12 are the thirteen grid columns this form reads from and writes
                ' to.
                For i = 0 To 12
                    With .ActiveSheet
                        .Columns(i).Locked = True
                        .Columns(i).CellType = txt
                        .Columns(i).AllowAutoSort = True
                        .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                    End With
                Next

                With .ActiveSheet
                    .GrayAreaBackColor = Color.White
                    .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                    .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                    .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                    .Columns(0).CellType = aCnt
                    .Columns(1).CellType = aCnt
                    .Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    .Columns(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    .Columns(2).Visible = Me.chk상품코드.Checked
                    .Columns(6).Visible = Me.chk상품분류.Checked
                    .Columns(7).Visible = Me.chk제조사.Checked
                    ' Column 8 is the only editable column; whatever the user types there becomes
                    ' the search word in spread상품목록_EditModeOff.
                    .Columns(8).Locked = False
                End With

                cls공통.spread키재정의(spread상품목록, True)
            End With

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' The permission check runs before the tooltips, colours and grid are set up, so a denied user
    ''' gets the exception before any of that happens.
    ''' </summary>
    Private Sub initFirst()

        cls공통.set윈도우제목(Me, DanawaProductForm2.ScreenId)

        setAuthority()

        setToolTips()

        Me.BackColor = Common.g_작업환경.윈도우_배경색상
        Me.pnl검색조건.BackColor = Common.g_작업환경.검색조건_배경색상

        initSpread()

    End Sub

    ''' <summary>
    ''' initSpread runs again here after initFirst, so the column setup is applied twice on load.
    ''' </summary>
    Private Sub initDialogItems()
        ' 초기화
        initSpread()

        init검색조건()
        init검색결과()

    End Sub

    Private Sub initForms()

        ' 1. Form첫 실행시 초기화
        initFirst()

        ' 2. Dialog 항목 초기화
        initDialogItems()
    End Sub


    Private Sub init검색조건()
        Me.ed검색어.Text = ""
    End Sub

    Private Sub init검색결과()
        Me.ed자료개수.Text = ""
    End Sub

    Private Sub set검색결과()
        ' For example, a count of 12345 is shown as "12,345".
        Me.ed자료개수.Text = Format(m_cls상품.검색결과_n자료개수, "#,##0")
    End Sub


    ''' <summary>
    ''' The search word is trimmed, so a text of only spaces searches with an empty word.
    ''' </summary>
    Private Sub get검색조건()
        With m_cls상품
            .검색조건_b전체 = Me.chk전체.Checked
            .검색조건_b매칭 = Me.chk매칭.Checked
            .검색조건_검색어 = Trim(Me.ed검색어.Text)

        End With
    End Sub


    ''' <summary>
    ''' Resets the screen saver timer, blocks events and shows the wait cursor. It clears the count
    ''' and lets m_cls상품 reload the grid, reporting progress on StatusBar2, then shows the new
    ''' count. If an exception occurs, the error is shown and the count stays blank. Events are
    ''' re-enabled at the end in every case.
    ''' </summary>
    Private Sub process검색()

        Dim bRtn As Boolean = True

        Try
            Common.g_작업환경.화면보호기_시작시간 = Now()


            m_bDoEvents = False

            Me.Cursor = Cursors.WaitCursor

            ' 검색조건을 화면에서 읽어온다.
            get검색조건()

            init검색결과()

            bRtn = m_cls상품.loadSpread(Me.spread상품목록, Me.StatusBar2)


            set검색결과()


        Catch ex As Exception
            Me.Cursor = Cursors.Default

            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default

        m_bDoEvents = True
    End Sub


    ''' <summary>
    ''' assign완전매칭 works on the rows in the grid, and the grid is reloaded only when it reports
    ''' success.
    ''' </summary>
    Private Sub process만상상품찾기()

        Dim bRtn As Boolean = False

        bRtn = Me.m_cls상품.assign완전매칭(Me.spread상품목록, Me.StatusBar2)
        If bRtn Then
            process검색()
        End If
    End Sub

    ''' <summary>
    ''' All work runs in one transaction. It makes sure the Danawa category exists, then creates a
    ''' master product for every grid row whose column 0 reads "false". Each new product is written
    ''' back onto its Danawa record as the matched product. Any step that returns False leaves the
    ''' loop with the transaction open, and it is rolled back after the Try. An exception rolls back
    ''' in the Catch. Nothing is committed until every row has been processed.
    ''' </summary>
    Private Sub process만상상품으로등록하기()
        Dim bRtn As Boolean = False, iRow As Integer
        Dim bExist As Boolean = False
        Dim strKey As String

        Dim bTrans As Boolean = False

        Dim cls상품분류 As New cls상품분류(ScreenId)

        Dim cls다나와 As cls다나와상품정보

        Dim cls마스터 As cls상품마스터
        Try
            DatabaseManager.beginTrans()
            bTrans = True

            With cls상품분류
                .상품분류코드 = ""
                .상품분류명 = 다나와분류명
                .상품분류상위코드 = ""
                .상품분류단계 = 1

                ' exist상품분류 reports success through its return value and reports whether the
                ' category was found through bExist.
                bRtn = .exist상품분류(ScreenId, .상품분류명, bExist)

                If bRtn = False Then Exit Try
                If bExist = False Then
                    ' An empty parent code with level 1 asks for the next code at the top level of
                    ' the category tree.
                    .상품분류코드 = .getMax상품분류코드(.상품분류상위코드, .상품분류단계)
                    bRtn = .write상품분류레코드(cls상품분류, DatabaseManager.cls기록종류.추가, False)
                    If bRtn = False Then Exit Try
                End If

            End With
            ' Both objects are reused for every row, so a field that is not assigned in the loop
            ' keeps whatever value it already holds.
            cls다나와 = New cls다나와상품정보(ScreenId)

            cls마스터 = New cls상품마스터(ScreenId)
            With Me.spread상품목록.ActiveSheet
                For iRow = 0 To .RowCount - 1
                    ' Column 0 is compared as lowercase text, so only an explicit "false" is
                    ' registered; rows already marked "true" and any other value are skipped.
                    strKey = Trim(cls공통.checknull(.GetValue(iRow, 0), "S"))
                    If strKey.ToLower = "false" Then
                        ' Moving the active row lets the user follow the progress, and it leaves
                        ' the selection on the last row registered.
                        .ActiveRowIndex = iRow

                        cls다나와.상품명 = cls공통.checknull(.GetValue(iRow, 3), "S")
                        ' The Danawa record is looked up by the product name from column 3, which
                        ' was just assigned.
                        bRtn = cls다나와.read레코드("")

                        If bRtn = False Then Exit Try

                        '상품마스터
                        cls마스터.상품분류코드 = cls상품분류.상품분류코드
                        ' A fresh product code is requested inside the Danawa category for each
                        ' row.
                        cls마스터.상품코드 = cls마스터.get신규상품코드(cls상품분류.상품분류코드)
                        cls마스터.상품명 = cls다나와.상품명
                        cls마스터.상품규격 = cls다나와.규격
                        cls마스터.상품단위 = cls다나와.단위

                        cls마스터.매입가격 = cls다나와.매입가격
                        cls마스터.매입가격세액포함여부 = cls다나와.매입부가세포함여부

                        cls마스터.상품도매출가격 = cls다나와.도매가격

                        cls마스터.상품소매출가격 = cls다나와.소매가격

                        cls마스터.상품매출계정코드 = cls계정코드.상품매출

                        bRtn = cls마스터.write상품마스터레코드(cls마스터, DatabaseManager.cls기록종류.추가, False, True, True, True)

                        '다나와상품정보
                        If bRtn = False Then Exit Try
                        ' The record is flagged as registered in the database first; the matched
                        ' flag and the master fields below are then saved together by
                        ' update만상상품정보.
                        cls다나와.만상등록여부 = "Y"
                        cls다나와.update만상등록여부()
                        cls다나와.매칭여부 = "Y"

                        cls다나와.만상_상품분류 = cls마스터.상품분류코드
                        cls다나와.만상_상품코드 = cls마스터.상품코드
                        cls다나와.만상_상품명 = cls마스터.상품명
                        cls다나와.만상_규격 = cls마스터.상품규격
                        cls다나와.만상_단위 = cls마스터.상품단위
                        cls다나와.만상_제조사 = cls마스터.상품제조사
                        bRtn = cls다나와.update만상상품정보

                        If bRtn = False Then Exit Try
                    End If
                Next
            End With

            ' bTrans stays True after the commit, but bRtn becomes True, so the rollback check
            ' after the Try does not run.
            If bTrans Then
                DatabaseManager.commitTrans()
            End If

            bRtn = True

        Catch ex As Exception
            ' bTrans is cleared after the rollback so the check below does not roll back a second
            ' time.
            bRtn = False
            If bTrans Then
                DatabaseManager.rollbackTrans()
            End If
            bTrans = False
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Reached when Exit Try left the block because a step returned False, with the transaction
        ' still open.
        If bTrans And bRtn = False Then
            DatabaseManager.rollbackTrans()
        End If

        ' The grid is reloaded only after a full commit, so a failed run leaves the old rows on
        ' screen.
        If bRtn = True Then
            process검색()
        End If
    End Sub

    ''' <summary>
    ''' This action has no transaction or error handling of its own here, and it always reloads the
    ''' grid afterwards.
    ''' </summary>
    Private Sub process품명정리()

        Me.Cursor = Cursors.WaitCursor

        Me.m_cls상품.process품명정리()

        process검색()

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Wraps update삭제된품목_매칭해제 in a transaction. bTrans is cleared after the commit, so only a False
    ''' result leaves it set, and that triggers the rollback below. An exception rolls back without
    ''' showing a message, and the grid is not reloaded.
    ''' </summary>
    Private Sub process매칭해제()
        Dim bRtn As Boolean = False

        Dim bTrans As Boolean = False
        Try

            Me.Cursor = Cursors.WaitCursor

            DatabaseManager.beginTrans()
            bTrans = True

            bRtn = Me.m_cls상품.update삭제된품목_매칭해제()

            If bRtn = False Then
                Exit Try
            End If
            DatabaseManager.commitTrans()
            bTrans = False

        Catch ex As Exception
            If bTrans Then
                DatabaseManager.rollbackTrans()
            End If
            bTrans = False
        End Try

        If bTrans And bRtn = False Then
            DatabaseManager.rollbackTrans()
        End If

        If bRtn Then
            process검색()
        End If
        Me.Cursor = Cursors.Default

    End Sub


    Private Sub process닫기()
        Me.Close()
    End Sub


    '다나와상품정보를 기반으로 만상상품정보를 스프레드에 갱신.
    Private Sub updateSpread만상상품정보(ByVal row As Integer)
        ' The formula "True" in column 0 marks the row as matched, which skips it in bulk
        ' registration and disables that button in LeaveCell. Column 12 receives the "Y" matched
        ' mark, and columns 6 to 11 receive the linked master fields from m_cls상품.
        With Me.spread상품목록.ActiveSheet
            .Cells(row, 0).Formula = "True"
            .Cells(row, 6).Text = Me.m_cls상품.만상_상품분류
            .Cells(row, 7).Text = Me.m_cls상품.만상_제조사
            .Cells(row, 8).Text = Me.m_cls상품.만상_상품명
            .Cells(row, 9).Text = Me.m_cls상품.만상_규격
            .Cells(row, 10).Text = Me.m_cls상품.만상_단위
            .Cells(row, 11).Text = Me.m_cls상품.만상_상품코드
            .Cells(row, 12).Text = "Y"

        End With
    End Sub


    ''' <summary>
    ''' Moves down one row when the user presses Enter in the grid; on the last row nothing changes.
    ''' </summary>
    Private Sub process다음행으로이동()
        Dim i As Integer
        With Me.spread상품목록.ActiveSheet
            i = .ActiveRowIndex
            If i < .RowCount - 1 Then
                i += 1
                .ActiveRowIndex = i
            End If
        End With
    End Sub
    ''' <summary>
    ''' InitializeComponent must run before any of the setup in the Load handler, because that setup
    ''' uses the designer controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub


#Region "이벤트 처리"
    ''' <summary>
    ''' Makes the IME setup and the initial focus on the search box happen only on the first
    ''' activation.
    ''' </summary>
    Private m_bFirstRun As Boolean = True

    ''' <summary>
    ''' The work state for this screen is cleared on close, and also on every deactivation and
    ''' activation.
    ''' </summary>
    Private Sub frm2921_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frm2921_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        '검색을 눌르지 않고 즉시 종료하더라도 check된 것을 취소한다.
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        Common.g_작업환경.화면보호기_시작시간 = Now()
    End Sub

    ''' <summary>
    ''' Each activation resets the screen saver timer and clears the work state. On the first
    ''' activation it also switches the search box to Hangul input when that option is set.
    ''' </summary>
    Private Sub frm2921_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Common.g_작업환경.화면보호기_시작시간 = Now()
        Try
            cls작업상태.update작업상태(ScreenId, "")
            If Me.m_bFirstRun Then
                Me.m_bFirstRun = False

                If Common.g_작업환경.b한글IME Then
                    Me.ed검색어.ImeMode = System.Windows.Forms.ImeMode.Hangul
                End If

                Me.ed검색어.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Events stay blocked until initialization and the first search succeed. A failure, including
    ''' a permission exception from setAuthority, sets m_b오류발생 and closes the form before events are
    ''' enabled.
    ''' </summary>
    Private Sub frm2921_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bRtn As Boolean = False

        Try

            Me.m_bDoEvents = False

            initForms()

            process검색()

            bRtn = True
        Catch ex As Exception
            bRtn = False
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bRtn = False Then
            Me.m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If

        Me.m_bDoEvents = True

    End Sub

    ''' <summary>
    ''' Buttons disabled by permissions or by LeaveCell cannot raise these clicks.
    ''' </summary>
    Private Sub toolbarsManager_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles toolbarsManager.ToolClick
        Select Case e.Tool.Key

            Case "만상상품찾기"
                process만상상품찾기()
            Case "만상상품으로등록하기"
                process만상상품으로등록하기()


            Case "품명정리"
                process품명정리()
            Case "매칭해제"
                process매칭해제()
            Case "닫기"
                process닫기()
        End Select
    End Sub

    Private Sub rb전체_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Me.m_bDoEvents = False Then Exit Sub

        process검색()
    End Sub


    ''' <summary>
    ''' Uses e.NewRow, the row being entered. The registration button is first re-enabled according
    ''' to the permissions and then disabled again if that row's column 0 reads "true".
    ''' </summary>
    Private Sub spread상품목록_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread상품목록.LeaveCell
        If Me.m_bDoEvents = False Then Exit Sub

        Common.g_작업환경.화면보호기_시작시간 = Now()

        Dim strKey As String
        With Me.spread상품목록.ActiveSheet
            strKey = cls공통.checknull(.GetValue(e.NewRow, 0), "S")
        End With
        Me.toolbarsManager.Tools("만상상품으로등록하기").SharedProps.Enabled = Me.m_사용권한.have모든권한()
        If strKey.ToLower = "true" Then
            Me.toolbarsManager.Tools("만상상품으로등록하기").SharedProps.Enabled = False
        End If
    End Sub

    Private Sub chk상품코드_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk상품코드.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        With Me.spread상품목록.ActiveSheet
            .Columns(2).Visible = Me.chk상품코드.Checked
        End With
    End Sub

    ''' <summary>
    ''' Events are blocked while the other checkbox is cleared, so its handler does not start a
    ''' second search. Clearing this box also searches, so both boxes can end up unchecked.
    ''' </summary>
    Private Sub chk전체_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk전체.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        Me.m_bDoEvents = False
        Me.chk매칭.Checked = False

        Me.m_bDoEvents = True

        process검색()
    End Sub

    ''' <summary>
    ''' Mirror of chk전체_CheckedChanged: the two boxes exclude each other, and each change runs
    ''' exactly one search.
    ''' </summary>
    Private Sub chk매칭_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk매칭.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub
        Me.m_bDoEvents = False
        Me.chk전체.Checked = False
        Me.m_bDoEvents = True


        process검색()
    End Sub

    ''' <summary>
    ''' Up and Down keys move focus in a cycle: grid, 전체, 매칭, search box, grid. Escape closes the
    ''' form from any of these controls.
    ''' </summary>
    Private Sub chk전체_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk전체.KeyDown
        If Me.m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.PageUp, System.Windows.Forms.Keys.Up
                Me.spread상품목록.Focus()

            Case System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Down
                Me.chk매칭.Focus()

            Case System.Windows.Forms.Keys.Escape
                process닫기()

        End Select
    End Sub

    Private Sub chk매칭_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk매칭.KeyDown
        If Me.m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.PageUp, System.Windows.Forms.Keys.Up
                Me.chk전체.Focus()

            Case System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Down
                Me.ed검색어.Focus()

            Case System.Windows.Forms.Keys.Escape
                process닫기()

        End Select

    End Sub


    ''' <summary>
    ''' Enter in the search box runs the search directly, so the search button is not needed.
    ''' </summary>
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If Me.m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Enter
                process검색()
            Case System.Windows.Forms.Keys.PageUp, System.Windows.Forms.Keys.Up
                Me.chk매칭.Focus()

            Case System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Down
                Me.spread상품목록.Focus()
            Case System.Windows.Forms.Keys.Escape
                process닫기()

        End Select

    End Sub

    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
        If Me.m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Enter
                process검색()
            Case System.Windows.Forms.Keys.PageUp, System.Windows.Forms.Keys.Up
                Me.ed검색어.Focus()

            Case System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Down
                Me.spread상품목록.Focus()
            Case System.Windows.Forms.Keys.Escape
                process닫기()

        End Select
    End Sub

    ''' <summary>
    ''' Enter moves down one row instead of moving the cell, and PageUp or PageDown jumps back to
    ''' the search box.
    ''' </summary>
    Private Sub spread상품목록_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread상품목록.KeyDown
        If Me.m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Enter
                process다음행으로이동()
            Case System.Windows.Forms.Keys.PageUp
                Me.ed검색어.Focus()
            Case System.Windows.Forms.Keys.PageDown
                Me.ed검색어.Focus()
            Case System.Windows.Forms.Keys.Escape
                process닫기()

        End Select
    End Sub

    Private Sub chk상품분류_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk상품분류.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        With Me.spread상품목록.ActiveSheet
            .Columns(6).Visible = Me.chk상품분류.Checked
        End With
    End Sub

    Private Sub chk제조사_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk제조사.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub
        With Me.spread상품목록.ActiveSheet
            .Columns(7).Visible = Me.chk제조사.Checked
        End With
    End Sub

    ''' <summary>
    ''' Only column 8 is handled. An empty entry moves to column 8 of the next row without
    ''' searching. Otherwise the typed text is used as the search word in ProductSelectForm.
    ''' Choosing nothing (an empty code) or a failed read or update exits without changing the row;
    ''' a successful link updates the row through updateSpread만상상품정보.
    ''' </summary>
    Private Sub spread상품목록_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread상품목록.EditModeOff
        If Me.m_bDoEvents = False Then Exit Sub

        Dim iRow As Integer = Me.spread상품목록.ActiveSheet.ActiveRowIndex
        Dim iCol As Integer = Me.spread상품목록.ActiveSheet.ActiveColumnIndex

        Dim bRtn As Boolean = False
        Try

            Select Case iCol

                Case 8 '품명 수정
                    Dim frmX As ProductSelectForm
                    With Me.spread상품목록.ActiveSheet
                        ' The Danawa name from column 3 is stored before the dialog opens, so the
                        ' later update and the refreshed row use this row's product.
                        Me.m_cls상품.상품명 = Trim(.Cells(iRow, 3).Text)

                        Dim str검색어 As String
                        str검색어 = Trim(.Cells(iRow, iCol).Text)
                        If str검색어 = "" Then
                            If iRow < .RowCount - 1 Then
                                iRow += 1
                                .ActiveRowIndex = iRow
                                .ActiveColumnIndex = 8
                            End If

                            Exit Sub
                        End If

                        frmX = New ProductSelectForm()
                        With frmX
                            .m_strCallerID = cls공통.getScrId(ScreenId)

                            .m_str검색어 = str검색어

                            .ShowDialog()

                            If .m_선택된상품코드 <> "" Then
                                Me.m_cls만상상품.상품코드 = .m_선택된상품코드

                                ' The chosen code is loaded into m_cls만상상품 so that assign만상상품정보
                                ' can copy its fields onto m_cls상품.
                                bRtn = Me.m_cls만상상품.get레코드(True)

                                If bRtn = False Then
                                    Exit Sub
                                End If

                                Me.m_cls상품.assign만상상품정보(Me.m_cls만상상품)

                                bRtn = Me.m_cls상품.update만상상품정보
                                If bRtn = False Then Exit Sub

                                updateSpread만상상품정보(iRow)

                            End If
                        End With
                    End With
            End Select

            bRtn = True
        Catch ex As Exception
            bRtn = False
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

#End Region

End Class
