Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win

Partial Public Class OpenMarketSalesForm
    Inherits System.Windows.Forms.Form

#Region "멤버 변수 정의"

#End Region

#Region "상수 정의"
    ''' <summary>
    ''' Holds the toolbar keys specific to this form on top of those inherited from cls명령어; only
    ''' 일괄재승인 is referenced through this class in the ToolClick handler, which selects the
    ''' re-approval mode of process일괄처리.
    ''' </summary>
    Private Class cls2720명령어
        Inherits cls명령어
        Public Const 일괄재승인 As String = "일괄재승인"
        Public Const 매출자료가져오기 As String = "매출자료가져오기"
        Public Const 오픈마켓상품정보 As String = "오픈마켓상품정보"
        Public Const 오픈마켓은행계좌 As String = "오픈마켓은행계좌"
        Public Const 오픈마켓카드정보 As String = "오픈마켓카드정보"
    End Class



#End Region

#Region "멤버 변수"
#End Region

#Region "이벤트 처리"

#Region "폼로드 관련 이벤트 처리"

    ''' <summary>
    ''' Before the form closes, looks for any row whose column 50 still holds the pending mark set
    ''' by the bulk approve/cancel routines, and offers to run the batch first. If no row matches,
    ''' strValue keeps the last row's value, and it stays empty on an empty sheet.
    ''' </summary>
    Private Sub frm2720_Closing(ByVal sender As Object, ByVal e As ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim i As Integer
        Dim strValue As String = ""

        With spread매출주문서.ActiveSheet


            ' Exit For stops at the first marked row, so strValue holds that row's value when the
            ' check below runs.
            For i = 0 To .RowCount - 1
                strValue = Trim$(checknull(.GetValue(i, 50), "S"))
                If strValue.ToUpper = "Y" Then
                    Exit For
                End If
            Next

            If strValue = "Y" Then
                If MsgBox("승인 또는 취소 체크한 후 일괄처리를 하지 않은 자료가 있습니다." & vbCrLf & "일괄처리 하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) = MsgBoxResult.Yes Then
                    process일괄처리(False)
                End If
            End If

        End With
        
        ' Runs after the optional batch, passing an empty status for SCR_ID, as the Deactivate and
        ' Activated handlers also do.
        cls작업상태.update작업상태(SCR_ID, "")

    End Sub
    
    
	Private Sub frm2720_Deactivate(ByVal sender As Object, ByVal e As system.EventArgs) Handles Me.Deactivate
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    ''' <summary>
    ''' Any mouse movement over the form resets the screen-saver start time; Activated and LeaveCell
    ''' refresh the same timestamp.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
		g_작업환경.화면보호기_시작시간 = now
	End Sub

    Private Sub frm2720_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        g_작업환경.화면보호기_시작시간 = Now

		Try
			cls작업상태.update작업상태(SCR_ID, "")

            ' Maximizing, switching to the Hangul IME and focusing the search box happen only on
            ' the first activation, after Load has cleared the first-run flag's counterpart state.
            If m_bFirstRun Then
                setMaximize(Me)


                If g_작업환경.b한글IME Then
                    ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
                End If

                ed검색어.Focus()

                m_bFirstRun = False
            End If

		Catch ex As Exception
			MsgBox(ex.ToString(), MsgBoxStyle.Critical)
		End Try
	End Sub

    ''' <summary>
    ''' Events stay suppressed while initForms and the first search run, so control changes made
    ''' during setup do not trigger handlers. If the search returns False or throws, m_b오류발생 is set
    ''' and the form closes with m_bDoEvents still False.
    ''' </summary>
    Private Sub frm2720_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iResult As Boolean = True

        m_bDoEvents = False

        Try
            Call initForms()

            iResult = process검색()
            If iResult = False Then Exit Try

        Catch exp As Exception
            iResult = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", exp, 0)
        End Try

        If iResult = False Then

            m_b오류발생 = True
            Me.Close()

        Else
            m_bDoEvents = True

        End If
    End Sub

#End Region

#Region " 체크 이벤트 "

    ''' <summary>
    ''' The three filter checkboxes act as radio buttons: each clears the other two with events
    ''' suppressed, so their CheckedChanged handlers do not fire extra searches, then runs a single
    ''' search.
    ''' </summary>
    Private Sub chk전체_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk전체.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        m_bDoEvents = False

        '상호배제
        chk승인.Checked = False
        chk취소.Checked = False

        m_bDoEvents = True

        '검색 실행
        Call process검색()
    End Sub

    Private Sub chk승인_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk승인.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        m_bDoEvents = False

        '상호배제
        chk전체.Checked = False
        chk취소.Checked = False

        m_bDoEvents = True

        '검색 실행
        Call process검색()
    End Sub

    Private Sub chk취소_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk취소.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        m_bDoEvents = False

        '상호배제
        chk전체.Checked = False
        chk승인.Checked = False

        m_bDoEvents = True

        '검색 실행
        Call process검색()
    End Sub


#End Region

#Region " 툴바 클릭 이벤트 "

    ''' <summary>
    ''' process일괄처리 gets False for the normal batch and True for the 일괄재승인 key; the last four cases
    ''' match literal tool keys rather than constants.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If Not m_bDoEvents Then Exit Sub

        Select Case e.Tool.Key
            Case key일괄처리
                call process일괄처리(False)

            Case cls2720명령어.일괄재승인
                call process일괄처리(True)

            Case key매출자료가져오기
                call process매출자료가져오기()

            Case key오픈마켓상품정보
                call process오픈마켓상품정보()

            Case key오픈마켓은행계좌
                call process오픈마켓계좌정보()

            Case key오픈마켓카드정보
                call process오픈마켓카드정보()

            Case "엑셀파일로저장"
                call process엑셀파일로저장()

            Case "미리보기"
                call process미리보기()

            Case "인쇄"
                call process인쇄()

            Case "닫기"
                call process닫기()
        End Select
    End Sub

#End Region

#Region " Grid Click이벤트 "

    ''' <summary>
    ''' e.NewRow is the row being entered, so the product detail grid follows the selection in the
    ''' order grid.
    ''' </summary>
    Private Sub spread매출주문서_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread매출주문서.LeaveCell
        '매출 주문상품목록을 보이게 설정
        If m_bDoEvents = False Then Exit Sub

		g_작업환경.화면보호기_시작시간 = Now

        display매출상품목록(e.NewRow)

    End Sub

#End Region

#Region " 검색버튼 클릭 이벤트 "

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub

#End Region

    ''' <summary>
    ''' Any button cell in the order grid goes to process승인취소 with the clicked row and column, which
    ''' decides what the click means.
    ''' </summary>
    Private Sub spread매출주문서_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread매출주문서.ButtonClicked
        If Not m_bDoEvents Then Exit Sub
        process승인취소(e.Row, e.Column)
    End Sub

    ''' <summary>
    ''' Up/PageUp and Down/PageDown move focus between the search box and its neighbouring controls;
    ''' Enter searches and Escape closes the form.
    ''' </summary>
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If Not m_bDoEvents Then Exit Sub
        Select Case e.KeyValue
            Case Keys.Enter
                Call process검색()

            Case Keys.Up, Keys.PageUp
                chk취소.Focus()

            Case Keys.Down, Keys.PageDown
                dt시작일자.Focus()

            Case Keys.Escape
                Call process닫기()

        End Select
    End Sub

    ''' <summary>
    ''' Runs when chk전체승인 changes. Checked: each row with a non-blank column 19 that is neither
    ''' approved (column 24) nor cancelled (column 25) must pass the product, total and bank/card
    ''' checks before column 24 becomes True. Unchecked: approved, uncancelled rows go back to
    ''' False. Each changed row gets "Y" in column 50 for the Closing prompt and the batch.
    ''' </summary>
    Private Sub process전체승인()

        Dim i As Integer
        Dim iCol As Integer
        Dim sChk승인 As String
        Dim sChk취소 As String
        Dim sChk전체 As String

        With spread매출주문서.ActiveSheet

            For i = 0 To .RowCount - 1
                ' The row is made active and its products are shown before the checks, so it stays
                ' displayed if a check fails.
                .ActiveRowIndex = i
                display매출상품목록(i)

                iCol = 24
                sChk승인 = Trim$(.Cells(i, iCol).Text).ToLower
                sChk취소 = Trim$(.Cells(i, 25).Text).ToLower
                sChk전체 = Trim$(.Cells(i, 50).Text).ToUpper

                If Trim$(.Cells(i, 19).Text) <> "" Then
                    If chk전체승인.Checked And sChk승인 = "false" And sChk취소 = "false" Then
                        ' A failed check ends the whole loop; rows already marked keep their marks
                        ' and later rows stay unchanged.
                        If check상품매칭(i, iCol) = False Then Exit For
                        If check상품합계(i, iCol) = False Then Exit For
                        If check은행및카드매칭(i, iCol) = False Then Exit For

                        .Cells(i, iCol).Formula = "True"
                        .Cells(i, 50).Text = "Y"
                    ElseIf Not chk전체승인.Checked And sChk승인 = "true" And sChk취소 = "false" Then
                        .Cells(i, iCol).Formula = "False"
                        .Cells(i, 50).Text = "Y"
                    End If
                End If

            Next
        End With
    End Sub

    ''' <summary>
    ''' Mirrors process전체승인 for column 25, but only rows not approved in column 24 are touched. No
    ''' column 19 test or matching checks apply, so every unapproved row is toggled and marked "Y"
    ''' in column 50.
    ''' </summary>
    Private Sub process전체취소()

        Dim i As Integer
        Dim iCol As Integer
        Dim sChk승인 As String
        Dim sChk취소 As String
        Dim sChk전체 As String

        With spread매출주문서.ActiveSheet

            For i = 0 To .RowCount - 1
                .ActiveRowIndex = i

                iCol = 25
                sChk승인 = Trim$(.Cells(i, 24).Text).ToLower
                sChk취소 = Trim$(.Cells(i, iCol).Text).ToLower
                sChk전체 = Trim$(.Cells(i, 50).Text).ToUpper

                If sChk승인 = "false" Then
                    If chk전체취소.Checked And sChk취소 = "false" Then
                        .Cells(i, iCol).Formula = "True"
                        .Cells(i, 50).Text = "Y"
                    ElseIf Not chk전체취소.Checked And sChk취소 = "true" Then
                        .Cells(i, iCol).Formula = "False"
                        .Cells(i, 50).Text = "Y"
                    End If
                End If

            Next
        End With


    End Sub


    Private Sub chk전체승인_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk전체승인.CheckedChanged

        If m_bDoEvents = False Then Exit Sub

        call process전체승인()

    End Sub

    Private Sub chk전체취소_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk전체취소.CheckedChanged

        If m_bDoEvents = False Then Exit Sub

        call process전체취소()

    End Sub

    ''' <summary>
    ''' Escape in either grid closes the form, as it does in the search box.
    ''' </summary>
    Private Sub spread매출주문서_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread매출주문서.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Escape
                Call process닫기()
        End Select

    End Sub

    Private Sub spread매출상품_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread매출상품.KeyDown

        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Escape
                Call process닫기()
        End Select

    End Sub

#End Region

    Private Sub pnl검색조건_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnl검색조건.Paint

    End Sub

    ''' <summary>
    ''' Four market types only show a not-supported message without searching, and the combo keeps
    ''' the chosen value; any other value refreshes the grid through process검색.
    ''' </summary>
    Private Sub cb오픈마켓_ValueChanged(sender As Object, e As EventArgs) Handles cb오픈마켓.ValueChanged
        If m_bDoEvents = False Then
            Exit Sub
        End If

        Select Case cb오픈마켓.Value
            Case cls오픈마켓종류.다음, cls오픈마켓종류.싸이마켓, cls오픈마켓종류.엠플, cls오픈마켓종류.인팍오픈
                MsgBox("아직 지원되지 않는 쇼핑몰입니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
            Case Else
                Me.process검색()
        End Select
    End Sub
End Class
