' Event handlers for the employee master form. They keep the screen-saver idle time and the
' working-status record current, run initForms on load, and send button, menu, check-box and
' radio-button events to the record and process methods. They also move focus through the input
' fields in a fixed loop using Up/Down, PageUp/PageDown and Enter. Several fields are shared:
' m_bDoEvents makes the click and change handlers do nothing until Load finishes initForms,
' m_bFirstRun limits the first-activation setup to one run, and m_b오류발생 marks a failed load before
' the form closes.
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports FarPoint.Win.Spread


Partial Public Class EmployeeMasterForm
	Inherits System.Windows.Forms.Form

#Region " 화면 Closing" '화면의  Closing에 관한 procedure 기술

	''' <summary>
	''' Closing and Deactivate pass the same arguments to cls작업상태.update작업상태 as Activated does, so
	''' the status record is also updated whenever the form loses focus or closes, not only when it
	''' gains it.
	''' </summary>
	Private Sub frm6500_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		'화면보호기 작업을 위한 필수사항
		Call cls작업상태.update작업상태(ScreenId, "")

	End Sub

	Private Sub frm6500_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
		'화면보호기 작업을 위한 필수사항
		Call cls작업상태.update작업상태(ScreenId, "")
	End Sub
#End Region

#Region " 화면보호기 작업을 위한 필수사항 MouseMove Event"
	''' <summary>
	''' WinForms raises MouseMove only while the pointer is over the form's own surface, not over
	''' its child controls, so the grid's LeaveCell handler also resets this same timestamp.
	''' </summary>
	Private Sub frmMain_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
		'화면보호기 작업을 위한 필수사항
		g_작업환경.화면보호기_시작시간 = System.DateTime.Now
	End Sub
#End Region

#Region " 화면 Activated"
	''' <summary>
	''' Activated runs every time the form regains focus. The timestamp and status update repeat
	''' each time, while the block below runs once.
	''' </summary>
	Private Sub frm6500_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
		'화면보호기 작업을 위한 필수사항
		g_작업환경.화면보호기_시작시간 = System.DateTime.Now
		Call cls작업상태.update작업상태(ScreenId, "")

		' m_bFirstRun is cleared at the end of the block, so switching the Hangul IME on and
		' focusing the grid happen only on the first activation. Later activations keep whatever
		' field the user left focused.
		If m_bFirstRun = True Then
			If g_작업환경.b한글IME = True Then
				Me.ImeMode = ImeMode.Hangul
			End If
			Me.spread직원마스터.Focus()
			m_bFirstRun = False
		End If

	End Sub
#End Region

#Region "frm6500_Load"
    ''' <summary>
    ''' m_bDoEvents stays False while initForms fills the controls, so any CheckedChanged or Click
    ''' events raised during setup return at once instead of starting a search or a grid redraw.
    ''' </summary>
    Private Sub frm6500_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			m_bDoEvents = False

			' If initForms returns False, the form is flagged with m_b오류발생 and closed. m_bDoEvents
			' is never set back to True, so the gated handlers stay inactive during shutdown.
			If initForms() = False Then
				m_b오류발생 = True
				Close()
				Exit Sub
			End If

			' This is set to True only after initForms succeeds. From here on, user actions reach
			' the process methods.
			m_bDoEvents = True

		Catch ex As Exception
			' An exception from initForms takes the same path as a False return: it is flagged,
			' reported through disErrMsg with this ScreenId, and the form closes.
			m_b오류발생 = True
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
			Close()
		End Try
	End Sub
#End Region

#Region "입력 관련 EVENT 처리"

#Region "Button Click"
    ''' <summary>
    ''' Each button and menu handler returns at once while m_bDoEvents is False. Any exception from
    ''' the called method is caught and reported here, so it does not escape the event.
    ''' </summary>
    Private Sub btnAppend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAppend.Click
		Try
			If m_bDoEvents = False Then Exit Sub
			record추가()
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub

    Private Sub btnWrite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWrite.Click
		Try
			If m_bDoEvents = False Then Exit Sub
			record기록()
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub

    Private Sub pm추가_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm추가.Click
		Try
			If m_bDoEvents = False Then Exit Sub
			' The menu check mark is flipped before the call, and the new state is passed on. The
			' first click sends True, a second click sends False, and a third sends True again.
			' pm수정 and pm조회 follow the same pattern.
			Me.pm추가.Checked = Not Me.pm추가.Checked
			process추가(Me.pm추가.Checked)
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub

    Private Sub pm수정_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm수정.Click
		Try
			If m_bDoEvents = False Then Exit Sub
			Me.pm수정.Checked = Not Me.pm수정.Checked
			process수정(Me.pm수정.Checked)
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub

    Private Sub pm조회_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm조회.Click
		Try
			If m_bDoEvents = False Then Exit Sub
			Me.pm조회.Checked = Not Me.pm조회.Checked
			process조회(Me.pm조회.Checked)
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub

	''' <summary>
	''' Delete has no check mark to toggle, so process삭제 takes no argument.
	''' </summary>
	Private Sub pm삭제_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm삭제.Click
		Try
			If m_bDoEvents = False Then Exit Sub
			process삭제()
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub
#End Region

#Region "Spread 관련"
    ''' <summary>
    ''' The handler reads e.NewRow, the row being entered rather than the one being left. That row
    ''' is read first, and then m_직원마스터 is handed to setValueDialogItems, so the dialog fields
    ''' follow the grid's current row.
    ''' </summary>
    Private Sub spread직원마스터_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread직원마스터.LeaveCell
		Try
			If m_bDoEvents = False Then Exit Sub
			'화면보호기 작업을 위한 필수사항
			g_작업환경.화면보호기_시작시간 = System.DateTime.Now
			getValueSpread직원마스터(e.NewRow)
			setValueDialogItems(m_직원마스터)
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub
#End Region

#Region "검색조건 관련"
	''' <summary>
	''' Changing this check box reruns process검색 immediately, so the grid reflects the new condition
	''' without a separate search key.
	''' </summary>
	Private Sub schk폐기여부_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles schk폐기여부.CheckedChanged
		Try
			If m_bDoEvents = False Then Exit Sub
			process검색()
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub

	Private Sub chk직원재직여부_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk직원재직여부.CheckedChanged
		Try
			If m_bDoEvents = False Then Exit Sub
			' The retirement date is editable only while the employed box is unchecked. The
			' chk직원재직여부 KeyDown handler relies on this Enabled state when it chooses the next
			' field.
			dt직원퇴사일자.Enabled = Not Me.chk직원재직여부.Checked
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub

    ''' <summary>
    ''' All three radio buttons redraw the grid in the same way. Because WinForms raises
    ''' CheckedChanged on both the button being cleared and the one being set, one switch calls
    ''' displaySpread직원마스터 twice.
    ''' </summary>
    Private Sub rb전체_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb전체.CheckedChanged
		Try
			If m_bDoEvents = False Then Exit Sub
			displaySpread직원마스터()
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub

    Private Sub rb재직_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb재직.CheckedChanged
		Try
			If m_bDoEvents = False Then Exit Sub
			displaySpread직원마스터()
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub

    Private Sub rb퇴사_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb퇴사.CheckedChanged
		Try
			If m_bDoEvents = False Then Exit Sub
			displaySpread직원마스터()
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub
#End Region

#Region "키 관련된 control KeyDown처리"

    ''' <summary>
    ''' Grid shortcuts: Space views, Enter edits, Ctrl+N adds, F4 deletes, F5 searches and Esc
    ''' closes. Unlike the menu items, these always pass True. This handler has no Try block, and it
    ''' does not check m_bDoEvents.
    ''' </summary>
    Private Sub spread직원마스터_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread직원마스터.KeyDown
		Select Case e.KeyValue
			Case Keys.Space
				process조회(True)
			Case Keys.Enter
				process수정(True)
			Case Keys.N
				If e.Control = True Then process추가(True)
			Case Keys.F4
				process삭제()
			Case Keys.F5
				process검색()
			Case Keys.Escape
				process닫기()
		End Select
    End Sub

    ''' <summary>
    ''' Form-level shortcuts cover only Ctrl+N, Esc, F5 and F12. Space, Enter and F4 act only
    ''' through the grid and field handlers.
    ''' </summary>
    Private Sub frm6500_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

		Select Case e.KeyValue
			Case Keys.N
				If e.Control = True Then process추가(True)
			Case Keys.Escape
				process닫기()
			Case Keys.F5
				process검색()
			Case Keys.F12
				processF12()
		End Select
    End Sub

    ''' <summary>
    ''' The first field in the loop. Up goes to the first enabled button (btnAppend, then btnWrite),
    ''' or to ed직원비고 if neither is enabled. The ed직원비고 handler mirrors this, so the loop is closed
    ''' in both directions.
    ''' </summary>
    Private Sub ed사용자아이디_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed사용자아이디.KeyDown
		Select Case e.KeyValue
			Case Keys.Up, Keys.PageUp
				If btnAppend.Enabled = True Then
					btnAppend.Focus()
				ElseIf btnWrite.Enabled = True Then
					btnWrite.Focus()
				Else
					ed직원비고.Focus()
				End If
			Case Keys.Down, Keys.PageDown, Keys.Enter
				' Every field handler from here down also maps F4, Esc and F12 to delete, close
				' and processF12, so these work from whichever field has focus.
				ed사용자암호.Focus()
			Case Keys.F4
				process삭제()
			Case Keys.Escape
				process닫기()
			Case Keys.F12
				processF12()
		End Select
    End Sub

    Private Sub ed사용자암호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed사용자암호.KeyDown
		Select Case e.KeyValue
			Case Keys.Up, Keys.PageUp
				ed사용자아이디.Focus()
			Case Keys.Down, Keys.PageDown, Keys.Enter
				ed직원번호.Focus()
			Case Keys.F4
				process삭제()
			Case Keys.Escape
				process닫기()
			Case Keys.F12
				processF12()
		End Select
    End Sub

    Private Sub ed직원번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원번호.KeyDown
		Select Case e.KeyValue
			Case Keys.Up, Keys.PageUp
				ed사용자암호.Focus()
			Case Keys.Down, Keys.PageDown, Keys.Enter
				ed직원명.Focus()
			Case Keys.F4
				process삭제()
			Case Keys.Escape
				process닫기()
			Case Keys.F12
				processF12()
		End Select
    End Sub

    Private Sub ed직원명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원명.KeyDown
		Try
			Select Case e.KeyValue
				Case Keys.Up, Keys.PageUp
					ed직원번호.Focus()
				Case Keys.Down, Keys.PageDown, Keys.Enter
					cb직원직급.Focus()
				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub

    ''' <summary>
    ''' The combo and text fields that follow link to their neighbours in a chain: name, rank,
    ''' title, department, then hire date.
    ''' </summary>
    Private Sub cb직원직급_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb직원직급.KeyDown
		Try
			Select Case e.KeyValue
				Case Keys.Up, Keys.PageUp
					ed직원명.Focus()
				Case Keys.Down, Keys.PageDown, Keys.Enter
					ed직원직책.Focus()
				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub

    Private Sub ed직원직책_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원직책.KeyDown
		Try
			Select Case e.KeyValue
				Case Keys.Up, Keys.PageUp
					cb직원직급.Focus()
				Case Keys.Down, Keys.PageDown, Keys.Enter
					cb직원부서.Focus()
				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub

    Private Sub cb직원부서_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb직원부서.KeyDown
		Try
			Select Case e.KeyValue
				Case Keys.Up, Keys.PageUp
					ed직원직책.Focus()
				Case Keys.Down, Keys.PageDown, Keys.Enter
					' Down from the department goes straight to the hire date and passes over
					' cb직원부서장. That combo is reached only by PageUp from cb직원사용권한.
					dt직원입사일자.Focus()
				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub

    Private Sub cb직원부서장_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb직원부서장.KeyDown
		Try
			Select Case e.KeyValue
				Case Keys.Up, Keys.PageUp
					cb직원부서.Focus()
				Case Keys.Down, Keys.PageDown, Keys.Enter
					dt직원입사일자.Focus()
				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub


    ''' <summary>
    ''' Only PageUp, PageDown and Enter are mapped here. Up and Down are not handled, so the arrow
    ''' keys stay with the combo itself. The date pickers below follow the same rule.
    ''' </summary>
    Private Sub cb직원사용권한_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb직원사용권한.KeyDown
		Try
			Select Case e.KeyValue
				Case Keys.PageUp
					cb직원부서장.Focus()
				Case Keys.PageDown, Keys.Enter
					dt직원입사일자.Focus()
				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub


    Private Sub dt직원입사일자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt직원입사일자.KeyDown
		Try
			Select Case e.KeyValue

				Case Keys.PageUp
					' PageUp from the hire date goes to cb직원사용권한, which is not a target of any
					' Down key in this file.
					cb직원사용권한.Focus()
				Case Keys.PageDown, Keys.Enter
					chk직원재직여부.Focus()
				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub

    Private Sub chk직원재직여부_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk직원재직여부.KeyDown
		Try
			Select Case e.KeyValue

				Case Keys.Up, Keys.PageUp
					dt직원입사일자.Focus()
				Case Keys.Down, Keys.PageDown, Keys.Enter
					' The retirement date is next only while it is enabled, which per the
					' CheckedChanged handler means the employed box is unchecked. Otherwise focus
					' skips to the phone number.
					If dt직원퇴사일자.Enabled = True Then
						dt직원퇴사일자.Focus()
					Else
						ed직원전화번호.Focus()
					End If
				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub


    Private Sub dt직원퇴사일자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt직원퇴사일자.KeyDown
		Try
			Select Case e.KeyValue

				Case Keys.PageUp
					chk직원재직여부.Focus()
				Case Keys.PageDown, Keys.Enter
					ed직원전화번호.Focus()
				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub

    Private Sub ed직원전화번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원전화번호.KeyDown
		Try
			Select Case e.KeyValue

				Case Keys.Up, Keys.PageUp
					' Up always targets dt직원퇴사일자, without the Enabled check that the Down path in
					' chk직원재직여부 uses.
					dt직원퇴사일자.Focus()
				Case Keys.Down, Keys.PageDown, Keys.Enter
					ed직원긴급연락처.Focus()
				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub

    Private Sub ed직원긴급연락처_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원긴급연락처.KeyDown
		Try
			Select Case e.KeyValue

				Case Keys.Up, Keys.PageUp
					ed직원전화번호.Focus()
				Case Keys.Down, Keys.PageDown, Keys.Enter
					' Down jumps to the postal code. ed직원회사연락처 and ed직원전자우편 form a side branch
					' that leads back here through Up and on to the postal code through Down.
					ed직원우편번호.Focus()
				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub

    Private Sub ed직원회사연락처_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원회사연락처.KeyDown
		Try
			Select Case e.KeyValue

				Case Keys.Up, Keys.PageUp
					ed직원긴급연락처.Focus()
				Case Keys.Down, Keys.PageDown, Keys.Enter
					ed직원전자우편.Focus()
				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub

    Private Sub ed직원전자우편_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원전자우편.KeyDown
		Try
			Select Case e.KeyValue

				Case Keys.Up, Keys.PageUp
					ed직원회사연락처.Focus()
				Case Keys.Down, Keys.PageDown, Keys.Enter
					ed직원우편번호.Focus()
				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub

    Private Sub ed직원우편번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원우편번호.KeyDown
		Try
			Select Case e.KeyValue

				Case Keys.Up, Keys.PageUp
					ed직원전자우편.Focus()
				Case Keys.Down, Keys.PageDown, Keys.Enter
					ed직원주소.Focus()
				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub

    Private Sub ed직원주소_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원주소.KeyDown
		Try
			Select Case e.KeyValue

				Case Keys.Up, Keys.PageUp
					ed직원우편번호.Focus()
				Case Keys.Down, Keys.PageDown, Keys.Enter
					' From the address the loop continues to the resident number, birthday, bank
					' code, account, authority group and note, then wraps to the buttons.
					ed직원주민번호.Focus()
				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub

    Private Sub ed직원주민번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원주민번호.KeyDown
		Try
			Select Case e.KeyValue

				Case Keys.Up, Keys.PageUp
					ed직원주소.Focus()
				Case Keys.Down, Keys.PageDown, Keys.Enter
					dt직원생일.Focus()
				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub


    Private Sub dt직원생일_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt직원생일.KeyDown
		Try
			Select Case e.KeyValue


				Case Keys.PageUp
					ed직원주민번호.Focus()
				Case Keys.PageDown, Keys.Enter
					cb직원은행코드.Focus()
				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub

    Private Sub cb직원은행코드_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb직원은행코드.KeyDown
		Try
			Select Case e.KeyValue
				' In the bank code combo, PageUp and PageDown leave focus where it is, and only
				' Enter moves on to the account field. cb권한그룹코드 behaves the same way before
				' ed직원비고.
				Case Keys.PageUp
					Exit Sub
				Case Keys.PageDown
					Exit Sub
				Case Keys.Enter
					ed직원급여통장.Focus()

				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub


    Private Sub ed직원급여통장_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원급여통장.KeyDown
		Try
			Select Case e.KeyValue

				Case Keys.Up, Keys.PageUp
					cb직원은행코드.Focus()
				Case Keys.Down, Keys.PageDown, Keys.Enter
					cb권한그룹코드.Focus()
				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub


    Private Sub cb권한그룹코드_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb권한그룹코드.KeyDown
		Try
			Select Case e.KeyValue
				Case Keys.PageUp
					Exit Sub
				Case Keys.PageDown
					Exit Sub
				Case Keys.Enter
					ed직원비고.Focus()

				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub


    Private Sub ed직원비고_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원비고.KeyDown
		Try
			Select Case e.KeyValue

				Case Keys.Up, Keys.PageUp
					cb권한그룹코드.Focus()
				Case Keys.Down, Keys.PageDown, Keys.Enter
					' End of the field loop. Focus goes to the first enabled button, or back to
					' ed사용자아이디 if both buttons are disabled, which matches the Up case in
					' ed사용자아이디.
					If btnAppend.Enabled = True Then
						btnAppend.Focus()
					ElseIf btnWrite.Enabled = True Then
						btnWrite.Focus()
					Else
						ed사용자아이디.Focus()
					End If

				Case Keys.F4
					process삭제()
				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
    End Sub

    ''' <summary>
    ''' Only btnAppend has a KeyDown handler here. Up returns to the note field and Down wraps to
    ''' the user ID. F4 is not mapped, so Delete cannot be triggered while this button has focus.
    ''' </summary>
    Private Sub btnAppend_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnAppend.KeyDown
		Try
			Select Case e.KeyValue
				Case Keys.PageUp, Keys.Up
					ed직원비고.Focus()
				Case Keys.PageDown, Keys.Down
					ed사용자아이디.Focus()

				Case Keys.Escape
					process닫기()
				Case Keys.F12
					processF12()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub
#End Region

#End Region


End Class
