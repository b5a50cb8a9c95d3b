Partial Public Class ProductMatchForm2
    Inherits System.Windows.Forms.Form

    '외부변수

    '내부변수

    '상품 클래스

#Region " 화면이벤트 처리 "

    ''' <summary>
    ''' The form's event handlers keep the shared work status and screen-saver timer current, load
    ''' the form and run its first search, and route toolbar clicks, check boxes, keys and grid
    ''' edits to the form's process routines. The flag m_bDoEvents gates most handlers: Load keeps
    ''' it False until initForms and the first process검색 have finished, and the two filter check
    ''' boxes clear it briefly so that unchecking the partner box does not start a second search.
    ''' Up/Down and PageUp/PageDown move focus among 전체, 매칭, the search box and the product grid,
    ''' and Escape closes through process닫기.
    ''' </summary>
    Private Sub frm2821_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    ''' <summary>
    ''' Deactivate clears the work status with an empty string, as Closing and Activated also do.
    ''' </summary>
    Private Sub frm2821_Deactivate(sender As Object, e As System.EventArgs) Handles Me.Deactivate
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frmMain_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Any mouse movement over the form restarts the screen-saver timer, and several handlers
        ' below reset the same start time.
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub

    Private Sub frm2821_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        g_작업환경.화면보호기_시작시간 = Date.Now

        Try
            cls작업상태.update작업상태(SCR_ID, "")

            ' m_bFirstRun limits the Hangul IME switch and the initial focus on the search box to
            ' the first activation, so later reactivations keep the user's focus.
            If (m_bFirstRun = True) Then
                m_bFirstRun = False

                If (g_작업환경.b한글IME = True) Then
                    ed검색어.ImeMode = System.Windows.Forms.ImeMode.Hangul
                End If

                ed검색어.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub frm2821_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim b As Boolean = False

        Try
            ' With m_bDoEvents False, CheckedChanged and other events raised while initForms sets
            ' up controls, or during the first search, return at once.
            m_bDoEvents = False

            initForms()

            process검색()

            b = True
        Catch ex As Exception
            b = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' On failure m_b오류발생 is set and the form closes with m_bDoEvents still False, so no
        ' handler acts while it closes.
        If (b = False) Then
            m_b오류발생 = True
            Me.Close()
            Return
        End If

        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' This handler has no m_bDoEvents check, so tools respond even while other events are
    ''' suppressed. The same routine serves both import items: False for 상품정보가져오기 and True for
    ''' 상품가져오기전체.
    ''' </summary>
    Private Sub ToolbarsManager_ToolClick(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        Select Case e.Tool.Key
            Case "거래처정보가져오기"
                process거래처정보가져오기()
            Case "상품분류가져오기"
                process상품분류가져오기()
            Case "상품정보가져오기"
                process상품정보가져오기(False)
            Case "상품가져오기전체"
                process상품정보가져오기(True)
            Case "만상상품찾기"
                process만상상품찾기()
            Case "만상상품으로등록하기"
                process만상상품으로등록하기()
            Case "품명정리"
                process품명정리()
            Case "5100"
                ' The numbered keys open other forms modelessly, and a new instance is created on
                ' each click.
                Dim frm As New TALBENEX.ClientMasterForm
                frm.Show()
            Case "6100"
                Dim frm As New TALBENEX.ProductMasterForm
                frm.Show()
            Case "6110"
                Dim frm As New TALBENEX.ProductListForm6110
                frm.Show()
            Case "닫기"
                process닫기()
        End Select
    End Sub

    Private Sub rb전체_CheckedChanged(sender As Object, e As System.EventArgs)
    End Sub

    Private Sub btn검색_Click(sender As System.Object, e As System.EventArgs) Handles btn검색.Click
        If (m_bDoEvents = False) Then Return
        process검색()
    End Sub

    Private Sub spread상품목록_LeaveCell(sender As System.Object, e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread상품목록.LeaveCell
        If (m_bDoEvents = False) Then Return
        g_작업환경.화면보호기_시작시간 = Date.Now

        ' Column 1 of the newly entered row is read as a string and compared in lower case, so
        ' "True" or "TRUE" both count as already registered.
        Dim str만상상품 As String = checknull(Me.spread상품목록.ActiveSheet.GetValue(e.NewRow, 1), "S")

        ' The register tool is first enabled by full permission and then disabled for registered
        ' rows. For example, a row whose column 1 reads "True" disables it even for a user with
        ' every permission.
        Me.ToolbarsManager.Tools.Item("만상상품으로등록하기").SharedProps.Enabled = m_사용권한.have모든권한()
        If (str만상상품.ToLower = "true") Then
            Me.ToolbarsManager.Tools.Item("만상상품으로등록하기").SharedProps.Enabled = False
        End If
    End Sub

    Private Sub chk상품코드_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk상품코드.CheckedChanged
        If (m_bDoEvents = False) Then Return
        Me.setInvisibleColumn()
    End Sub

    Private Sub chk전체_CheckedChanged(sender As Object, e As EventArgs) Handles chk전체.CheckedChanged
        If m_bDoEvents = False Then Return
        ' Clearing the flag makes chk매칭's CheckedChanged return early when it is unchecked here,
        ' so only the search below runs.
        m_bDoEvents = False
        Me.chk매칭.Checked = False
        m_bDoEvents = True

        Me.process검색()
    End Sub

    Private Sub chk매칭_CheckedChanged(sender As Object, e As EventArgs) Handles chk매칭.CheckedChanged
        If m_bDoEvents = False Then Return
        m_bDoEvents = False
        Me.chk전체.Checked = False
        m_bDoEvents = True

        Me.process검색()
    End Sub

    Private Sub chk전체_KeyDown(sender As Object, e As KeyEventArgs) Handles chk전체.KeyDown
        If m_bDoEvents = False Then Return
        Select Case e.KeyValue
            ' Focus moves in a loop: 전체 to 매칭 to the search box to the grid, and back again in the
            ' other direction.
            Case Keys.PageUp, Keys.Up 'PAGE UP, UP ARROW
                Me.spread상품목록.Focus()
            Case Keys.PageDown, Keys.Down 'PAGE DOWN, DOWN ARROW
                Me.chk매칭.Focus()
            Case Keys.Escape 'ESC
                Me.process닫기()
        End Select
    End Sub

    Private Sub chk매칭_KeyDown(sender As Object, e As KeyEventArgs) Handles chk매칭.KeyDown
        If m_bDoEvents = False Then Return
        Select Case e.KeyValue
            Case Keys.PageUp, Keys.Up 'PAGE UP, UP ARROW
                Me.chk전체.Focus()
            Case Keys.PageDown, Keys.Down 'PAGE DOWN, DOWN ARROW
                Me.ed검색어.Focus()
            Case Keys.Escape 'ESC
                Me.process닫기()
        End Select
    End Sub

    Private Sub ed검색어_KeyDown(sender As Object, e As KeyEventArgs) Handles ed검색어.KeyDown
        If m_bDoEvents = False Then Return
        Select Case e.KeyValue
            Case Keys.Enter 'ENTER
                Me.process검색()
            Case Keys.PageUp, Keys.Up 'PAGE UP, UP ARROW
                Me.chk매칭.Focus()
            Case Keys.PageDown, Keys.Down 'PAGE DOWN, DOWN ARROW
                Me.spread상품목록.Focus()
            Case Keys.Escape 'ESC
                Me.process닫기()
        End Select
    End Sub

    Private Sub btn검색_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
        If (m_bDoEvents = False) Then Return
        Select Case (e.KeyValue)
            Case Keys.Enter 'ENTER
                Me.process검색()
            Case Keys.PageUp, Keys.Up 'PAGE UP, UP ARROW
                Me.ed검색어.Focus()
            Case Keys.PageDown, Keys.Down 'PAGE DOWN, DOWN ARROW
                Me.spread상품목록.Focus()
            Case Keys.Escape 'ESC
                Me.process닫기()
        End Select
    End Sub

    Private Sub spread상품목록_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles spread상품목록.KeyDown
        If (m_bDoEvents = False) Then Return
        Select Case (e.KeyValue)
            Case Keys.Enter 'ENTER
                Me.process다음행으로이동()
            Case Keys.PageUp 'PAGE UP
                Me.ed검색어.Focus()
            ' Up and Down have empty cases, so the grid keeps its own arrow-key row movement while
            ' PageUp and PageDown jump back to the search box.
            Case Keys.Up 'UP ARROW
            Case Keys.PageDown 'PAGE DOWN
                Me.ed검색어.Focus()
            Case Keys.Down 'DOWN ARROW
            Case Keys.Escape 'ESC
                Me.process닫기()
        End Select
    End Sub

    Private Sub chk상품분류_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk상품분류.CheckedChanged
        If (m_bDoEvents = False) Then Return
        Me.setInvisibleColumn()
    End Sub

    Private Sub chk제조사_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk제조사.CheckedChanged
        If (m_bDoEvents = False) Then Return
        Me.setInvisibleColumn()
    End Sub

    Private Sub spread상품목록_EditModeOff(sender As System.Object, e As System.EventArgs) Handles spread상품목록.EditModeOff
        If (m_bDoEvents = False) Then Return

        ' The row and column are read after editing ends, so they give the cell that was just
        ' edited.
        Dim nRow As Integer = spread상품목록.ActiveSheet.ActiveRowIndex
        Dim nCol As Integer = spread상품목록.ActiveSheet.ActiveColumnIndex
        Dim b As Boolean = False

        Try
            Select Case nCol
                ' Only column 13, the search text, is handled. Column 8 of the same row supplies
                ' the product name sent to m_cls상품.
                Case 13
                    With (Me.spread상품목록.ActiveSheet)
                        '입력내용
                        Me.m_cls상품.상품명 = Trim(.Cells(nRow, 8).Text)
                        Dim str검색어 As String = Trim(.Cells(nRow, nCol).Text)
                        ' An empty entry just moves to column 13 of the next row, unless the row
                        ' is the last. For example, with RowCount 5 and nRow 4, nothing moves.
                        If (str검색어 = "") Then
                            If (nRow < .RowCount - 1) Then
                                nRow = nRow + 1
                                .ActiveRowIndex = nRow
                                .ActiveColumnIndex = 13
                            End If
                            Return
                        End If

                        ' The picker is modal, so its chosen code is read only after the user
                        ' closes it. An empty code means nothing was chosen.
                        Dim frm As New TALBENEX.ProductSelectForm
                        With (frm)
                            .m_strCallerID = getScrId(SCR_ID)
                            .m_str검색어 = str검색어
                            .ShowDialog()

                            If (.m_선택된상품코드 <> "") Then
                                Me.m_cls만상상품.상품코드 = .m_선택된상품코드
                                ' Each step returns on False, so the grid row is refreshed only
                                ' after the record has been read and the product update has
                                ' succeeded.
                                b = Me.m_cls만상상품.get레코드(True)
                                If (b = False) Then Return

                                Me.m_cls상품.assign만상상품정보(Me.m_cls만상상품)
                                b = Me.m_cls상품.update만상상품정보
                                If (b = False) Then Return

                                Me.updateSpread만상상품정보(nRow)
                            End If
                        End With
                    End With
                Case Else
            End Select

            b = True
        Catch ex As Exception
            b = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub chk모델명_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk모델명.CheckedChanged
        If (m_bDoEvents = False) Then Return
        Me.setInvisibleColumn()
    End Sub
#End Region

End Class
