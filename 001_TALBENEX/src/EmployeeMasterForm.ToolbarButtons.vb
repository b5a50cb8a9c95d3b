' Handles the employee master screen's toolbar clicks, keyboard moves from the write button, and
' the new-number, postal-code and search buttons, sending each to a process or helper routine of
' the same form. All clickable handlers first check the shared m_bDoEvents flag and return when it
' is False. Every handler except the search button and the empty paint handler runs its work
' inside Try and reports any exception through disErrMsg with ScreenId. The add, edit and query
' tools are state buttons, so their Checked value drives what the called routine does.
Partial Public Class EmployeeMasterForm
    Inherits System.Windows.Forms.Form

    '화면 ID
    '이벤트 제어 변수

    Private Sub btnWrite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnWrite.KeyDown
        Try
            ' Up or PageUp moves focus back to ed직원비고, and Down or PageDown moves it on to
            ' ed사용자아이디. Escape calls process닫기, while the toolbar 닫기 tool calls Me.Close directly.
            ' Other keys do nothing.
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed직원비고.Focus()

                Case Keys.Down, Keys.PageDown
                    ed사용자아이디.Focus()

                Case Keys.Escape : process닫기()

                Case Keys.F12 : processF12()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '툴바버튼 클릭 이벤트
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        'validate()등의 특정 함수를 사용할 경우 무한 루프가 돌게 되므로 방지코드
        If m_bDoEvents = False Then Exit Sub

        Dim btn As Infragistics.Win.UltraWinToolbars.StateButtonTool

        Try
            '버튼클릭에 따른 분기처리
            Select Case e.Tool.Key
                ' For the three toggle tools, the tool's Checked state after the click is passed
                ' on. Keys not listed fall through with no action.
                Case "추가"
                    btn = ToolbarsManager.Tools("추가")
                    process추가(btn.Checked)
                Case "수정"
                    btn = ToolbarsManager.Tools("수정")
                    process수정(btn.Checked)
                Case "조회"
                    btn = ToolbarsManager.Tools("조회")
                    process조회(btn.Checked)
                Case "폐기"
                    process삭제()
                Case "12010"
                    process직급관리()
                Case "6490"
                    process부서관리()
                Case "엑셀파일로저장"
                    process엑셀파일로저장()
                ' Preview and print share process인쇄. True asks for the preview.
                Case "미리보기"
                    process인쇄(True)
                Case "인쇄"
                    process인쇄(False)
                Case "닫기"
                    Me.Close()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn신규번호_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn신규번호.Click
        'validate()등의 특정 함수를 사용할 경우 무한 루프가 돌게 되므로 방지코드
        If m_bDoEvents = False Then Exit Sub

        Try
            ' The button only acts while the 추가 toggle is checked. Otherwise the click is ignored.
            If (CType(Me.ToolbarsManager.Tools("추가"), Infragistics.Win.UltraWinToolbars.StateButtonTool)).Checked Then
                initDialogItems()
                get다음신규직원번호()
                ed사용자아이디.Focus()
            End If
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub tp기본정보_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles tp기본정보.Paint
    End Sub

    Private Sub btn우편번호_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn우편번호.Click
        'validate()등의 특정 함수를 사용할 경우 무한 루프가 돌게 되므로 방지코드
        If m_bDoEvents = False Then Exit Sub

        Try
            Using dlg As New PostalCodeSearchForm

            dlg.ShowDialog()

            ' An empty 우편번호 after the dialog closes means nothing was chosen, so the address
            ' fields are left as they were. Exit Sub inside Using still disposes the dialog.
            If dlg.m_str우편번호 = "" Then Exit Sub

            ed직원우편번호.Text = dlg.m_str우편번호
            ed직원주소.Text = dlg.m_str주소

            ed직원주소.Focus()
            ' The caret is placed after the filled-in address so typing continues at its end.
            ed직원주소.SelectionStart = Len(ed직원주소.Text)
            End Using

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        'validate()등의 특정 함수를 사용할 경우 무한 루프가 돌게 되므로 방지코드
        If m_bDoEvents = False Then Exit Sub

        ' Unlike the other buttons, this handler has no Try block of its own.
        process검색()
    End Sub

End Class
