''' <summary>
''' Lists imported shop products in a grid and links each one to a master product record (cls상품마스터).
''' There are three ways to link: picking a product in a search dialog from column 13, bulk name
''' matching, or registering unmatched rows as new master products. On load, initForms checks
''' permissions and builds the grid, then process검색 copies the search controls into m_cls상품 and lets
''' it refill the grid; every data-changing action ends with process검색 so the grid is reloaded from
''' the database. The m_bDoEvents flag is cleared while code changes controls or reloads the grid,
''' so event handlers ignore those events. Methods share fixed column positions: 0 shop name, 1
''' matched flag, 7 shop product code, 8 product name, 11–17 master fields, with 13 the only
''' editable column.
''' </summary>
Public Class ProductMatchForm

    Public Sub New()
        MyBase.New()

        'Windows Form 디자이너에 필요합니다.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Passed to every data class and used for the window title, the permission lookup through
    ''' getScrId, work-status updates and error messages.
    ''' </summary>
    Public Const ScreenId As String = "2811-torrirex 상품정보"
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True only when loading fails, just before the form closes itself, so the caller can
    ''' tell that the screen never opened properly.
    ''' </summary>
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' Screen number and user ID are filled in by setAuthority before the permission record is
    ''' read; LeaveCell reuses have모든권한 later.
    ''' </summary>
    Private m_사용권한 As New cls사용권한("")

    ''' <summary>
    ''' False while the form loads, while the grid is refilled and while one checkbox clears the
    ''' other; every handler exits early while it is False, so events raised by code do not trigger
    ''' searches or saves.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    ''' <summary>
    ''' Holds the search conditions and result count for the grid, and is also the record that
    ''' EditModeOff updates when a master product is picked for a row.
    ''' </summary>
    Private m_cls상품 As New cls디어몰상품정보(ScreenId)
    ''' <summary>
    ''' Reused for every dialog selection: only 상품코드 is set before get레코드 loads the rest.
    ''' </summary>
    Private m_cls만상상품 As New cls상품마스터(ScreenId)

    Public Const 디어몰분류명 As String = "디어몰분류"


    ''' <summary>
    ''' Tooltip keys must match the tool keys handled in utbm1_ToolClick.
    ''' </summary>
    Private Sub setToolTips()
        With ToolbarManager
            .Tools("만상상품찾기").SharedProps.ToolTipText = "만상의 상품정보에서 상품명이 일치하는 상품을 찾아 대입합니다."
            .Tools("만상상품으로등록하기").SharedProps.ToolTipText = "매칭되지 않은 torrirex 상품을 만상의 상품으로 일괄등록합니다." + ControlChars.NewLine + _
                                                        "상품분류는 [디어몰분류]로 지정됩니다."
            .Tools("품명정리").SharedProps.ToolTipText = "torrirex 상품정보의 품명에 포함된 연속된 공백을 제거하여" + ControlChars.NewLine + _
                                                "중복된 상품을 정리합니다." + ControlChars.NewLine + _
                                                "이 작업은 만상의 상품정보에는 영향을 주지 않습니다." + ControlChars.NewLine + _
                                                "이미 승인처리된 매출자료는 승인을 취소한 후 이 작업을" + ControlChars.NewLine + _
                                                "실행한 후에 다시 승인처리하여 주십시오."
            .Tools("닫기").SharedProps.ToolTipText = "이 화면을 종료합니다."
        End With
    End Sub

    ''' <summary>
    ''' Only the three data-changing tools are toggled, so 닫기 stays usable whatever the user's
    ''' rights.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With ToolbarManager
            .Tools("만상상품찾기").SharedProps.Enabled = bVal
            .Tools("만상상품으로등록하기").SharedProps.Enabled = bVal
            .Tools("품명정리").SharedProps.Enabled = bVal
        End With
    End Sub

    ''' <summary>
    ''' Buttons start disabled and are enabled only for full rights, so a user with some other right
    ''' sees the list read-only. A missing permission record or a deny right throws; the exception
    ''' passes up through initForms to frm2811_Load, which shows it and closes the form.
    ''' </summary>
    Private Sub setAuthority()
        Call enableAllButton(False)
        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = Common.g_작업환경.작업자아이디
            If .read사용권한레코드() Then
                If .have거부권한() Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                Else
                    If .have모든권한() Then
                        Call enableAllButton(True)
                    End If
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Each checkbox shows the shop column and its master counterpart together: product code shows
    ''' 7 and 16, classification 3, 4 and 11, maker 5 and 12, and model only 6.
    ''' </summary>
    Private Sub setInvisibleColumn()
        With spread상품목록.ActiveSheet
            'Hidden Columns      
            .Columns(7).Visible = chk상품코드.Checked
            .Columns(16).Visible = chk상품코드.Checked

            .Columns(3).Visible = chk상품분류.Checked
            .Columns(4).Visible = chk상품분류.Checked
            .Columns(11).Visible = chk상품분류.Checked

            .Columns(5).Visible = chk제조사.Checked
            .Columns(12).Visible = chk제조사.Checked

            .Columns(6).Visible = chk모델명.Checked
        End With
    End Sub

    ''' <summary>
    ''' Columns 0–17 are all locked, text-typed and sortable; columns 1 and 2 then become centred
    ''' checkboxes and column 13 is unlocked, because typing there starts the master product search
    ''' in spread상품목록_EditModeOff. Errors are shown here rather than rethrown, so loading continues.
    ''' </summary>
    Private Sub initSpread()
        Try
            Dim cellType문자열 As New FarPoint.Win.Spread.CellType.TextCellType
            Dim cellType숫자 As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim cellType체크박스 As New FarPoint.Win.Spread.CellType.CheckBoxCellType
            Call cls공통.setNumCellValue(cellType숫자, 0)

            spread상품목록.ActiveSheet.RowHeader.DefaultStyle.CellType = cellType문자열
            Dim i As Integer
            For i = 0 To 17
                With spread상품목록.ActiveSheet
                    .Columns(i).Locked = True
                    .Columns(i).CellType = cellType문자열
                    .Columns(i).AllowAutoSort = True
                    .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                End With
            Next i

            With spread상품목록.ActiveSheet
                .GrayAreaBackColor = Color.White
                .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상

                .Columns(1).CellType = cellType체크박스
                .Columns(2).CellType = cellType체크박스
                .Columns(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Columns(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                Call setInvisibleColumn()
                .Columns(13).Locked = False
            End With

            Call cls공통.spread키재정의(spread상품목록, True)

        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Permissions are checked before tooltips and colours; if setAuthority throws, the rest of
    ''' setup is skipped and the load fails.
    ''' </summary>
    Private Sub initFirst()
        With Me
            Call cls공통.set윈도우제목(Me, ScreenId)
            Call setAuthority()
            Call setToolTips()
            .BackColor = Common.g_작업환경.윈도우_배경색상
            pnl검색조건.BackColor = Common.g_작업환경.검색조건_배경색상
            Call initSpread()
        End With
    End Sub

    ''' <summary>
    ''' Runs after initFirst, so the grid setup is applied again before the search box and the count
    ''' are cleared.
    ''' </summary>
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

    ''' <summary>
    ''' The count is shown with thousands separators, for example 1234 becomes "1,234".
    ''' </summary>
    Private Sub set검색결과()
        ed자료개수.Text = Format(m_cls상품.검색결과_n자료개수, "#,##0")
    End Sub

    ''' <summary>
    ''' The search word is trimmed, so a box holding only spaces searches with an empty word.
    ''' </summary>
    Private Sub get검색조건()

        With m_cls상품
            .검색조건_b전체 = chk전체.Checked
            .검색조건_b매칭 = chk매칭.Checked
            .검색조건_검색어 = Trim(ed검색어.Text)
        End With
    End Sub

    ''' <summary>
    ''' Clearing m_bDoEvents keeps LeaveCell and EditModeOff from reacting while loadSpread fills
    ''' the grid; it is set back to True after the Try block, so errors do not leave the form
    ''' unresponsive. The Boolean result of loadSpread is not inspected.
    ''' </summary>
    Private Sub process검색()
        Dim b As Boolean = True
        Try
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            Call get검색조건()
            Call init검색결과()
            b = m_cls상품.loadSpread(spread상품목록, StatusInfoBar)
            Call set검색결과()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    Private Sub process상품정보가져오기()
        MsgBox("지원되지 않는 기능입니다.", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' The grid is reloaded only when the bulk match reports success.
    ''' </summary>
    Private Sub process만상상품찾기()
        Dim b As Boolean = False
        b = m_cls상품.assign완전매칭(spread상품목록, StatusInfoBar)
        If b Then
            Call process검색()
        End If

    End Sub

    ''' <summary>
    ''' Looks the classification up by name; if it is absent, a new code is taken from the next free
    ''' code under the parent and level that the caller has already set, and the row is inserted.
    ''' The caller's object is passed ByRef and keeps the new code. An existing classification is
    ''' not re-read, so 상품분류코드 keeps the value the caller gave. Exceptions are rethrown, so the
    ''' caller's transaction is rolled back.
    ''' </summary>
    Private Function do만상상품분류에등록(ByRef 상품분류 As cls상품분류) As Boolean
        Dim b As Boolean = False
        Dim bExist As Boolean = False
        Try
            With 상품분류
                b = .exist상품분류(ScreenId, .상품분류명, bExist)
                If Not b Then Exit Try

                If Not bExist Then
                    .상품분류코드 = .getMax상품분류코드(.상품분류상위코드, .상품분류단계)
                    b = .write상품분류레코드(상품분류, DatabaseManager.cls기록종류.추가, False)
                    If Not b Then Exit Try

                End If
            End With
        Catch ex As Exception
            b = False
            Throw New Exception(ex.ToString())
        End Try
        Return b
    End Function

    ''' <summary>
    ''' All rows are registered in one transaction, so a failure on any row undoes the registrations
    ''' of every earlier row. Only rows whose column-1 text reads "false" (in any letter case) are
    ''' processed; matched rows read "true".
    ''' </summary>
    Private Sub process만상상품으로등록하기()
        Dim b As Boolean = False
        Dim bRowExist As Boolean = False
        Dim bTransStarted As Boolean = False
        Dim n분류단계 As Integer
        Dim s분류중 As String, s분류소 As String, s분류세 As String

        Dim cls상품분류 As New cls상품분류(ScreenId)
        Dim i As Integer
        Dim s매칭여부 As String

        Dim cls상품 As cls디어몰상품정보
        Dim cls마스터 As cls상품마스터

        Try
            Call DatabaseManager.beginTrans()
            bTransStarted = True

            cls상품 = New cls디어몰상품정보(ScreenId)
            cls마스터 = New cls상품마스터(ScreenId)

            With spread상품목록.ActiveSheet
                For i = 0 To .RowCount - 1
                    s매칭여부 = Trim(cls공통.checknull(.GetValue(i, 1), "S"))
                    If s매칭여부.ToLower() = "false" Then
                        ' Moving the active row shows which row is being processed, and which row
                        ' it stopped on after an error.
                        .ActiveRowIndex = i
                        cls상품.상점명 = cls공통.checknull(.GetValue(i, 0), "S")
                        cls상품.상품코드 = cls공통.checknull(.GetValue(i, 7), "S")
                        cls상품.상품명 = cls공통.checknull(.GetValue(i, 8), "S")
                        ' The shop record is re-read by shop name, product code and product name
                        ' from columns 0, 7 and 8, so the master record is built from stored
                        ' values rather than grid text.
                        b = cls상품.read레코드("", "", "")
                        If Not b Then Exit Try

                        With cls상품분류
                            .상품분류코드 = cls상품.분류코드
                            .상품분류명 = cls상품.분류명
                            ' Defaults give level 1 with no parent; they stand when the shop
                            ' record has no classification code.
                            .상품분류상위코드 = ""
                            .상품분류단계 = 1
                            ' The code is read as three 5-character parts, and an all-zero part
                            ' counts as empty. For example, "00012" + "00034" + "00000" gives
                            ' middle "00012", small "00034" and detail "", so the level is 2. A
                            ' code shorter than 15 characters simply yields shorter or empty
                            ' trailing parts.
                            If .상품분류코드 <> "" Then
                                s분류세 = Mid(.상품분류코드, 11, 5)
                                s분류소 = Mid(.상품분류코드, 6, 5)
                                s분류중 = Mid(.상품분류코드, 1, 5)
                                If s분류중 = "00000" Then s분류중 = ""
                                If s분류소 = "00000" Then s분류소 = ""
                                If s분류세 = "00000" Then s분류세 = ""

                                If s분류세 = "" Then
                                    If s분류소 = "" Then
                                        n분류단계 = 1
                                    Else
                                        n분류단계 = 2
                                    End If
                                Else
                                    n분류단계 = 3
                                End If
                                .상품분류단계 = n분류단계
                            End If
                            ' With an empty classification name nothing is registered, and the
                            ' master record takes whatever code came from the shop record.
                            If .상품분류명 <> "" Then
                                b = do만상상품분류에등록(cls상품분류)
                                If Not b Then Exit Try
                            End If
                        End With

                        With cls마스터
                            .상품분류코드 = cls상품분류.상품분류코드
                            ' The new master code is derived from the classification code, so the
                            ' classification must be settled before this line.
                            .상품코드 = .get신규상품코드(cls상품분류.상품분류코드)
                            .상품제조사 = cls상품.제조사
                            .상품모델명 = cls상품.모델명
                            .상품명 = cls상품.상품명
                            .상품규격 = cls상품.규격
                            .상품단위 = cls상품.단위
                            .매입가격 = cls상품.매입가격
                            .매입가격세액포함여부 = cls상품.매입부가세포함여부
                            .상품도매출가격 = cls상품.도매가격
                            .상품소매출가격 = cls상품.소매가격
                            ' Every product registered here gets the same sales account,
                            ' cls계정코드.상품매출.
                            .상품매출계정코드 = cls계정코드.상품매출
                            b = .write상품마스터레코드(cls마스터, DatabaseManager.cls기록종류.추가, False, True, True, True)
                            If Not b Then Exit Try

                            cls상품.만상등록여부 = "Y"
                            cls상품.update만상등록여부()
                            ' Copying the master values back into the shop record makes the row
                            ' show as matched when process검색 reloads the grid.
                            cls상품.매칭여부 = "Y"
                            cls상품.만상_상품분류 = cls마스터.상품분류코드
                            cls상품.만상_상품코드 = cls마스터.상품코드
                            cls상품.만상_상품명 = cls마스터.상품명
                            cls상품.만상_규격 = cls마스터.상품규격
                            cls상품.만상_단위 = cls마스터.상품단위
                            cls상품.만상_제조사 = cls마스터.상품제조사
                            b = cls상품.update만상상품정보()
                            If Not b Then Exit Try
                        End With
                    End If
                Next
            End With

            ' An Exit Try after a failed step skips this commit and leaves bTransStarted True with
            ' b False, which is the case the rollback after End Try handles.
            If bTransStarted Then DatabaseManager.commitTrans()
            b = True
        Catch ex As Exception
            b = False
            If bTransStarted Then DatabaseManager.rollbackTrans()
            ' Cleared after the rollback so that the rollback after End Try does not run a second
            ' time.
            bTransStarted = False
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bTransStarted And Not b Then DatabaseManager.rollbackTrans()
        If b Then
            Call process검색()
        End If
    End Sub

    ''' <summary>
    ''' The name cleanup is delegated to m_cls상품 and is followed by a reload so merged duplicates
    ''' disappear from the grid.
    ''' </summary>
    Private Sub process품명정리()
        Me.Cursor = Cursors.WaitCursor
        Call m_cls상품.process품명정리()
        Call process검색()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Updates the row in place without a reload: column 1 is ticked through its formula, columns
    ''' 11–16 receive the master fields, and column 17 is set to "Y".
    ''' </summary>
    Private Sub updateSpread만상상품정보(ByVal row As Integer)
        With spread상품목록.ActiveSheet
            .Cells(row, 1).Formula = "True"
            .Cells(row, 11).Text = m_cls상품.만상_상품분류
            .Cells(row, 12).Text = m_cls상품.만상_제조사
            .Cells(row, 13).Text = m_cls상품.만상_상품명
            .Cells(row, 14).Text = m_cls상품.만상_규격
            .Cells(row, 15).Text = m_cls상품.만상_단위
            .Cells(row, 16).Text = m_cls상품.만상_상품코드
            .Cells(row, 17).Text = "Y"
        End With
    End Sub

    ''' <summary>
    ''' Enter on the last row leaves the selection where it is.
    ''' </summary>
    Private Sub process다음행으로이동()
        Dim row As Integer
        With spread상품목록.ActiveSheet
            row = .ActiveRowIndex
            If row < .RowCount - 1 Then
                row = row + 1
                .ActiveRowIndex = row
            End If
        End With
    End Sub

    ''' <summary>
    ''' Lets frm2811_Activated set the Korean IME and the search-box focus only on the first
    ''' activation.
    ''' </summary>
    Private m_bFirstRun As Boolean = True

    ''' <summary>
    ''' Work status for this screen is cleared on closing, deactivation and activation alike.
    ''' </summary>
    Private Sub frm2811_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frm2811_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' Mouse movement, activation and leaving a grid cell all restart the screensaver timer kept in
    ''' Common.g_작업환경.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        With Common.g_작업환경
            .화면보호기_시작시간 = DateTime.Now()
        End With
    End Sub

    Private Sub frm2811_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        With Common.g_작업환경
            .화면보호기_시작시간 = DateTime.Now()
        End With
        Try
            Call cls작업상태.update작업상태(ScreenId, "")
            If m_bFirstRun Then
                m_bFirstRun = False
                With Common.g_작업환경
                    If .b한글IME Then
                        ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
                    End If
                End With
                ed검색어.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' m_bDoEvents is False while setup runs; process검색 turns it back on. If setup throws, the
    ''' search is skipped, the flag stays False and the form closes with m_b오류발생 set.
    ''' </summary>
    Private Sub frm2811_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim b As Boolean = False
        Try
            m_bDoEvents = False
            Call initForms()
            Call process검색()
            b = True
        Catch ex As Exception
            b = False
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        If Not b Then
            m_b오류발생 = True
            Me.Close()
        Else
            m_bDoEvents = True
        End If
    End Sub

    ''' <summary>
    ''' Tool keys not listed here are ignored.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarManager.ToolClick
        Dim cmd As String
        cmd = e.Tool.Key

        Select Case cmd
            Case "상품정보가져오기"
                Call process상품정보가져오기()

            Case "만상상품찾기"
                Call process만상상품찾기()

            Case "만상상품으로등록하기"
                Call process만상상품으로등록하기()

            Case "품명정리"
                Call process품명정리()

            Case "닫기"
                Call process닫기()

        End Select
    End Sub

    Private Sub rb전체_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not m_bDoEvents Then Exit Sub
        Call process검색()
    End Sub

    ''' <summary>
    ''' The register button follows the row being entered: it is enabled only for users with full
    ''' rights, and disabled when that row's column 1 reads "true".
    ''' </summary>
    Private Sub spread상품목록_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread상품목록.LeaveCell
        If Not m_bDoEvents Then Exit Sub
        Dim s매칭여부 As String
        With Common.g_작업환경
            .화면보호기_시작시간 = DateTime.Now()
        End With
        s매칭여부 = cls공통.checknull(spread상품목록.ActiveSheet.GetValue(e.NewRow, 1), "S")
        ToolbarManager.Tools("만상상품으로등록하기").SharedProps.Enabled = m_사용권한.have모든권한()
        If s매칭여부.ToLower() = "true" Then
            ToolbarManager.Tools("만상상품으로등록하기").SharedProps.Enabled = False
        End If

    End Sub

    Private Sub chk상품코드_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk상품코드.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        Call setInvisibleColumn()
    End Sub

    ''' <summary>
    ''' 전체 and 매칭 exclude each other. The flag is cleared while the other box is unchecked, so its
    ''' handler does not search a second time; unchecking a box can leave both unchecked.
    ''' </summary>
    Private Sub chk전체_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk전체.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        m_bDoEvents = False
        chk매칭.Checked = False
        m_bDoEvents = True
        Call process검색()
    End Sub

    Private Sub chk매칭_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk매칭.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        m_bDoEvents = False
        chk전체.Checked = False
        m_bDoEvents = True
        Call process검색()
    End Sub

    ''' <summary>
    ''' Up/Down keys cycle focus through grid, 전체, 매칭, search box and back to the grid; Escape
    ''' closes the form from any of them.
    ''' </summary>
    Private Sub chk전체_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk전체.KeyDown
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

    Private Sub chk매칭_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk매칭.KeyDown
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

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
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

    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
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
    ''' Enter moves to the next row; either page key returns focus to the search box.
    ''' </summary>
    Private Sub spread상품목록_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread상품목록.KeyDown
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

    Private Sub chk상품분류_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk상품분류.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        Call setInvisibleColumn()
    End Sub

    Private Sub chk제조사_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk제조사.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        Call setInvisibleColumn()
    End Sub

    ''' <summary>
    ''' Only edits in column 13 are acted on. An empty entry just moves to the same column on the
    ''' next row. Otherwise the text is used as the search word in ProductSelectForm; if a product
    ''' is chosen, its master record is loaded, copied into m_cls상품 and saved, and then the row is
    ''' updated in place. Closing the dialog without a choice changes nothing.
    ''' </summary>
    Private Sub spread상품목록_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread상품목록.EditModeOff
        If Not m_bDoEvents Then Exit Sub

        Dim row As Integer = spread상품목록.ActiveSheet.ActiveRowIndex
        Dim col As Integer = spread상품목록.ActiveSheet.ActiveColumnIndex
        Dim b As Boolean = False
        Dim s검색어 As String
        Dim frm품목검색 As ProductSelectForm
        Try

            Select Case col
                Case 13
                    With spread상품목록.ActiveSheet
                        ' Only the product name from column 8 is set on m_cls상품 before
                        ' update만상상품정보, so the update relies on that name plus whatever other
                        ' fields m_cls상품 already holds.
                        m_cls상품.상품명 = Trim(.Cells(row, 8).Text)

                        s검색어 = Trim(.Cells(row, col).Text)

                        If s검색어 = "" Then
                            If row < .RowCount - 1 Then
                                row = row + 1
                                .ActiveRowIndex = row
                                .ActiveColumnIndex = 13
                            End If
                            Exit Sub
                        End If
                        frm품목검색 = New ProductSelectForm

                        With frm품목검색
                            .m_strCallerID = cls공통.getScrId(ScreenId)
                            .m_str검색어 = s검색어
                            .ShowDialog()

                            If .m_선택된상품코드 <> "" Then
                                m_cls만상상품.상품코드 = .m_선택된상품코드
                                ' If the chosen master record cannot be read, the method leaves
                                ' without touching the shop record or the grid.
                                b = m_cls만상상품.get레코드(True)
                                If Not b Then Exit Try
                                m_cls상품.assign만상상품정보(m_cls만상상품)

                                b = m_cls상품.update만상상품정보()
                                If Not b Then Exit Try

                                Call updateSpread만상상품정보(row)
                            End If

                        End With

                    End With

            End Select
            b = True

        Catch ex As Exception
            b = False
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub chk모델명_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk모델명.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        Call setInvisibleColumn()
    End Sub
End Class
