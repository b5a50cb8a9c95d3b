Partial Public Class AccountSubjectForm
    Inherits System.Windows.Forms.Form

#Region " Public "
#End Region

#Region " Private "
#End Region

#Region " Enum "
    ''' <summary>
    ''' Column indexes of spread계정과목, in the same order as strFieldsArray: 계정대분류코드 is 0 and ID is
    ''' 17.
    ''' </summary>
    Public Enum COL_LIST
        계정대분류코드
        계정대분류
        계정그룹
        내부계정코드
        계정코드
        계정명
        차대변구분
        차변기초금액
        대변기초금액
        기초잔액
        차변합계
        대변합계
        잔액합계
        수정가능여부
        폐기여부
        비고
        분류레벨
        ID
        ''' <summary>
        ''' Follows ID (17), so COUNT is 18, the column count that loadSpread계정과목 is also given.
        ''' </summary>
        COUNT
    End Enum
#End Region

#Region " Form Event "

    ''' <summary>
    ''' On closing, the account-subject list held in g_작업환경 is reloaded from the server, then this
    ''' screen's work status is cleared.
    ''' </summary>
    Private Sub frm6400_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        'Windows작업 Update
        g_작업환경.load계정과목fromServer(ScreenId)
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frm6400_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Like the other handlers, mouse movement restarts the screen-saver timer.
        Common.g_작업환경.화면보호기_시작시간 = System.DateTime.Now
    End Sub

    Private Sub frm6400_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim frm As Form
        g_작업환경.화면보호기_시작시간 = System.DateTime.Now
        cls작업상태.update작업상태(ScreenId, "")
        ' Runs only on the first activation: it maximizes the form, switches to Hangul input when
        ' configured and focuses the search box. Later activations only refresh the timer and
        ' status.
        If m_bFirstRun Then
            frm = Me
            cls공통.setMaximize(frm)
            If g_작업환경.b한글IME Then Me.ImeMode = Windows.Forms.ImeMode.Hangul
            ed검색어.Focus()
            m_bFirstRun = False
        End If
    End Sub

    Private Sub frm6400_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'ㆍ폼의 초기화
        Dim bInit As Boolean = True
        ' Events stay off while initForm runs, so the handlers below do not start searches before
        ' the form is ready.
        m_bDoEvents = False
        Try
            bInit = initForm()
            ' A False from initForm skips the search and takes the same exit as an exception.
            If bInit = False Then GoTo err_exit
            Call process검색()
        Catch exc As Exception
            bInit = False
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", exc, 0)
        End Try

' Both failure paths end here. The form closes with m_b오류발생 set and m_bDoEvents still False, so no
' handler acts during the close.
err_exit:
        '이벤트를 더이상 처리하지 않도록 한다.
        If bInit = False Then
            m_b오류발생 = True
            Close()
            Exit Sub
        End If
        m_bDoEvents = True
    End Sub

    Private Sub spread계정과목_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread계정과목.LeaveCell
        Try
            If m_bDoEvents = False Then Exit Sub
            g_작업환경.화면보호기_시작시간 = System.DateTime.Now
            ' Moves the detail fields to the newly entered row, but only when that row could be
            ' read into m_cls계정과목.
            If getValueRowSpread계정과목(e.NewRow) Then
                setDialogItems(m_cls계정과목)
            End If
        Catch exc As Exception
            MsgBox(exc.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Call process추가()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Call process수정()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Call process조회()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Call process폐기()
    End Sub

    Private Sub chk폐기여부_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles schk폐기여부.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub

    Private Sub btn계정대분류_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn계정대분류.Click
        Try
            ' Opened modally with this screen's id and disposed once closed. The toolbar path in
            ' process계정분류 instead opens it modelessly, with the id from cls공통.getScrId.
            Dim frm As New CategoryForm()
            With frm
                .m_strCallerID = ScreenId
                .ShowDialog()
                .Dispose()
            End With
        Catch exc As Exception
            MsgBox(exc.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub


    Private Sub chk수정가능_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles schk수정가능.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub

    Private Sub chk수정불가_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles schk수정불가.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub

    Private Sub spread계정과목_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread계정과목.KeyDown
        Try
            Select Case e.KeyValue
                ' Space views the row, Enter edits it, Ctrl+N adds, F4 discards, F5 searches
                ' again, F9 prints without preview and Escape closes.
                Case Windows.Forms.Keys.Space     '조회
                    Call process조회()
                Case Windows.Forms.Keys.Enter   '수정
                    Call process수정()
                Case Windows.Forms.Keys.N       '추가
                    If e.Control = True Then Call process추가()
                Case Windows.Forms.Keys.F4      '폐기
                    Call process폐기()
                Case Windows.Forms.Keys.F5      '조회
                    Call process검색()
                Case Windows.Forms.Keys.F9      '인쇄
                    Call process인쇄(False)
                Case Windows.Forms.Keys.Escape  '종료
                    Call process닫기()
            End Select
        Catch exc As Exception
            MsgBox(exc.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        Select Case e.KeyValue
            Case Windows.Forms.Keys.Enter     '조회
                Call process검색()
            Case Windows.Forms.Keys.N       '추가
                If e.Control = True Then Call process추가()
            ' Down or PageDown moves focus from the search box to the search button.
            Case Windows.Forms.Keys.Down, Windows.Forms.Keys.PageDown
                btn검색.Focus()
            Case Windows.Forms.Keys.F9      '인쇄
                Call process인쇄(False)
            Case Windows.Forms.Keys.Escape  '종료
                Call process닫기()
        End Select
    End Sub

    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
        Select Case e.KeyValue
            Case Windows.Forms.Keys.N       '추가
                If e.Control = True Then Call process추가()
            Case Windows.Forms.Keys.F9      '인쇄
                Call process인쇄(False)
            Case Windows.Forms.Keys.Escape  '종료
                Call process닫기()
        End Select
    End Sub

    Private Sub frm6400_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Form-level keys cover only add, print and close. Searching is done from the search box
        ' and the grid handlers.
        Select Case e.KeyValue
            Case Windows.Forms.Keys.N       '추가
                If e.Control = True Then Call process추가()
            Case Windows.Forms.Keys.F9      '인쇄
                Call process인쇄(False)
            Case Windows.Forms.Keys.Escape  '종료
                Call process닫기()
        End Select
    End Sub

    Private Sub process계정분류()
        Dim frm As New CategoryForm()
        With frm
            .m_strCallerID = cls공통.getScrId(ScreenId)
            ' Shown modelessly and not disposed here, so it stays open alongside this screen.
            .Show()
        End With
    End Sub

    Private Sub process계정그룹()
        Dim frm As New GroupForm()
        With frm
            .m_strCallerID = cls공통.getScrId(ScreenId)
            .Show()
        End With
    End Sub

    ''' <summary>
    ''' Ignored until Load has finished. The keys "6420" and "6450" open the category and group
    ''' screens.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MainToolbarsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        Select Case e.Tool.Key
            Case "추가" : Call process추가()
            Case "수정" : Call process수정()
            Case "조회" : Call process조회()
            Case "폐기" : Call process폐기()
            Case "6420" : Call process계정분류()
            Case "6450" : Call process계정그룹()
            Case "엑셀파일로저장" : Call process엑셀파일로저장()
            Case "미리보기" : Call process인쇄(True)
            Case "인쇄" : Call process인쇄(False)
            Case "닫기" : Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Changes only which columns are visible. No search is run again.
    ''' </summary>
    Private Sub chk기초잔액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk기초잔액.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Call setVisibleColumn()
    End Sub
#End Region

End Class
