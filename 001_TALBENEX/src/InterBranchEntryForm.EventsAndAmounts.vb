Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win
Imports CrystalDecisions.CrystalReports.Engine

Imports TALBENEX.DatabaseManager
Imports TALBENEX.Common

Partial Public Class InterBranchEntryForm
	Inherits System.Windows.Forms.Form

	'=========================================================
	' 화면ID 및 화면명
	'=========================================================
	'=========================================================


	'=========================================================
	' Public 변수
	'=========================================================
	'=========================================================

	' 내부 변수
	'=========================================================

	' 미저장된 수정사항이 있는지를 나타냅니다.
	' 이 값은 변경사항이 반영되면 true가 된 후 reset될 때까지 true를 유지합니다.
	' true의 경우에는 종료시 경고메시지를 내주어야 합니다.
	' 리셋시점: 전표 재작성, 수정모드 재작성 등

	' 신규상태, 수정상태 등의 변화에 따른 초기화에 관계되는 각종 함정한 변수들...
	' 신규모드나 전표재작성 후에는 m_bIsFirstTime이 true가 됩니다.

	'=========================================================

	Private Sub frm2140_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		'===========================================================
		' 이벤트 처리 루틴에서 프로그램적으로 값을 설정하는 코드가 있는데,
		' 이 경우 해당 이벤트를 일으켜서 처리되면 여러가지로 불편하기 때문에
		' 프로그램적으로 값을 설정할 때는 m_bDoEvents false로 처리하고 있습니다.
		m_bDoEvents = False

		Dim b수정된자료있음 As Boolean
		Try
			Select Case m_str작업종류
				Case cls작업종류.추가, cls작업종류.수정
					b수정된자료있음 = check수정된자료()

					If Not m_b전표저장됨 And (b수정된자료있음 Or m_b품목수정됨) Then
						If MsgBox("수정된 자료를 저장하지 않았습니다." & vbCrLf & vbCrLf & _
									"정말로 창을 닫으시겠습니까?", vbYesNo Or vbExclamation) <> vbYes Then
							e.Cancel = True
							m_bDoEvents = True
							Exit Sub
						End If
					End If

			End Select
		Catch ex As Exception
			'do nothing...
		End Try

		m_bDoEvents = True

		saveConfig()

		cls작업상태.update작업상태(ScreenId, "")
		Dialog.dispose0093()

		If g_작업환경.b매출단가선택화면_사용여부 Then
			If Not m_dlg단가 Is Nothing Then
				m_dlg단가.Close()
			End If
		End If

		'----------------------------------------------------------------
		' 이 코드는 closing이벤트 사용시에 꼭 필요합니다.
		' 보내는 closed 이벤트를 처리하지 않기 위해 종료처리 중이라
		' 알려줍니다.
		m_bClosing = True
		'----------------------------------------------------------------
	End Sub

	Private Sub frm2140_Move(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Move
		'===========================================================
		' 단가선택 윈도우의 위치를 조정합니다.
		If g_작업환경.b매출단가선택화면_사용여부 Then
			set단가윈도우위치()
		End If
	End Sub

	Private Sub frm2140_resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
		'===========================================================
		' 단가선택 윈도우의 위치를 조정합니다.
		If g_작업환경.b매출단가선택화면_사용여부 Then
			set단가윈도우위치()
		End If
	End Sub

	Private Sub frm2140_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Deactivate
		'===========================================================
		Opacity = 30
		Refresh()

		cls작업상태.update작업상태(ScreenId, "")
		If g_작업환경.b매출단가선택화면_사용여부 Then
			If Not m_dlg단가 Is Nothing Then
				m_dlg단가.Opacity = 20
				m_dlg단가.Validate()
			End If
		End If
	End Sub

	Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
		g_작업환경.화면보호기_시작시간 = Date.Now
	End Sub


	Private Sub frm2140_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
		'===========================================================
		' 1. 윈도우가 Activate될 때 항상 이 이벤트 프로시저를 거치게 되므로 항상 첫번째 입력필드에 포커스를 설정하는 것은 적절하지 않습니다.
		' 2. 첫번째 입력필드가 엑티브되지 않으면 이후는 tab key로 조정을 해야 하므로 필드의 enable 속성은 false로 설정하기가 곤란합니다.
		'   이런 경우 사용할 수 없다는 것을 나타내기 위해 Background color를 어둡게 처리합니다. 활성화될 때나 입력가능한 상태로 변경될 때 흰색으로 변경시켜줍니다.
		g_작업환경.화면보호기_시작시간 = Date.Now
		Try
			If m_bIsFirstTime Then
				m_bIsFirstTime = False

				Select Case m_str작업종류
					Case cls작업종류.수정
						With spread매입매출장
							.Focus()
							.ActiveSheet.SetActiveCell(0, 10)
							.StartCellEditing(Nothing, False)
							.StopCellEditing()
						End With
					Case cls작업종류.조회
						ed내부전달사항.Focus()

					Case Else

						' 첫번째 필드가 사용가능한 경우
						If cb거래처코드.Enabled Then
							If spread매입매출장.ActiveSheet.RowCount > 0 Then
								spread매입매출장.Focus()
							Else
								cb거래처코드.Focus()
								If g_작업환경.b한글IME Then
									cb거래처코드.ImeMode = Windows.Forms.ImeMode.Hangul
								Else
									cb거래처코드.ImeMode = Windows.Forms.ImeMode.Alpha
								End If
							End If

						Else
							With spread매입매출장
								' 전표가 없는 경우 행을 1개 추가해준다
								If .ActiveSheet.RowCount <= 0 Then
									.ActiveSheet.AddRows(0, 1)
								End If
								.Focus()
								' 첫번째 행을 편집모드로 전환
								.ActiveSheet.ActiveRowIndex = 0
								.ActiveSheet.ActiveColumnIndex = 5
								.EditMode = True
								System.Windows.Forms.Application.DoEvents()
								System.Threading.Thread.Sleep(100)
								.EditMode = False
							End With
						End If

				End Select
			End If

			Opacity = 100
			cls작업상태.update작업상태(ScreenId, "")

			If g_작업환경.b매출단가선택화면_사용여부 Then
				m_dlg단가.Opacity = 100
				m_dlg단가.Validate()
				set단가윈도우위치()
			End If

		Catch ex As Exception
			m_b오류발생 = True
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
			Me.Close()
		End Try
		Dialog.dispose0093()
	End Sub

	Private Sub frm2140_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		'===========================================================
		m_bDoEvents = False

		Try
			Cursor = Cursors.WaitCursor

			If Not initForms() Then
				m_b오류발생 = True
				Me.Close()
				Exit Sub
			End If

			'===================================================================================
			' 자동저장 옵션이 설정된 경우
			If m_b자동저장 Then
				process저장후닫기(False)
			End If
			'===================================================================================
		Catch ex As Exception
			Cursor = Cursors.Default
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
			m_b오류발생 = True
			Me.Close()
			Exit Sub
		End Try

		Cursor = Cursors.Default
		m_bDoEvents = True
	End Sub

	Private Sub btn저장후계속_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn저장후계속.Click
		'===========================================================
		If m_bDoEvents = False Then Exit Sub
		process저장후계속(False)
	End Sub

	Private Sub btn저장후닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn저장후닫기.Click
		'===========================================================
		If m_bDoEvents = False Then Exit Sub
		process저장후닫기(False)
	End Sub

	Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click
		'===========================================================
		Me.Close()
	End Sub

	Private Sub ed공급가액_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed공급가액.TextChanged
		'===========================================================
		' 공급가액 입력시 부가세 계산

		Dim d공급가액 As Double
		Dim d부가세 As Double
		Dim d합계금액 As Double

		Try
			If m_bDoEvents = False Then Exit Sub
			If Trim(ed공급가액.Text) = "" Then Exit Sub

			d공급가액 = CDbl(cls공통.checknull(ed공급가액.Text, "D"))

			d부가세 = d공급가액 * 0.1

			d합계금액 = d공급가액 + d부가세

			m_bDoEvents = False

			' 부가세는 소숫점 2자릿수이므로 round하고 설정
			ed부가세.Text = cls작업환경.format_internal(d부가세)
			ed합계금액.Text = cls작업환경.format_internal(d합계금액)

		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try

		m_bDoEvents = True
	End Sub

	Private Sub ed부가세_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed부가세.TextChanged
		'===========================================================
		' 부가세 입력시 합계금액 조정
		' 합계금액 = 공급가액 + 부가세

		Dim d공급가액 As Double
		Dim d부가세 As Double
		Dim d합계금액 As Double

		Try
			If m_bDoEvents = False Then Exit Sub
			If Trim(ed공급가액.Text) = "" Or Trim(ed부가세.Text) = "" Then Exit Sub

			d공급가액 = CDbl(cls공통.checknull(ed공급가액.Text, "D"))
			d부가세 = CDbl(cls공통.checknull(ed부가세.Text, "D"))

			d합계금액 = d공급가액 + d부가세

			m_bDoEvents = False

			' 부가세는 소숫점 2자릿수이므로 round하고 설정
			ed합계금액.Text = cls작업환경.format_internal(d합계금액)

		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try

		m_bDoEvents = True
	End Sub

	Private Sub ed합계금액_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed합계금액.TextChanged
		'===========================================================
		' 운반비가 제일 뒤에 왔으므로, 공급가액을 조정한다 ? 약간 더 작게 조정하면 부가세가 더 금액이 작고, 반대이면 약간 더 크다...
		' 기본은 공급가액을 우선한다. Spread에서 나누어주는 것이므로 이대로한다.

		Dim d합계금액 As Double
		Dim d공급가액 As Double
		Dim d운반비 As Double

		Try

			If m_bDoEvents = False Then Exit Sub
			g_작업환경.화면보호기_시작시간 = Date.Now

			If Trim(ed합계금액.Text) = "" Then Exit Sub

			d합계금액 = CDbl(cls공통.checknull(ed합계금액.Text, "D"))

			d공급가액 = d합계금액
			If chk부가세계산.Checked Then d공급가액 = cls작업환경.round_internal(d합계금액 / ((g_작업환경.d부가세율 + 100) / 100.0#))
			d운반비 = CDbl(cls공통.checknull(ed운반비.Text, "D"))

			' '사업장부담' 이면 계산상 의미 없음.
			If cls공통.getSplitValue(Trim(cb운반비부담.Text), 1) <> "1" Then d운반비 = 0

			m_bDoEvents = False

			ed공급가액.Text = cls작업환경.format_internal(d공급가액)
			ed부가세.Text = cls작업환경.format_internal(d합계금액 - d공급가액)

		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try

		m_bDoEvents = True
	End Sub


	Private Sub updateCombo거래처코드(ByVal str거래처명 As String, ByVal str거래처코드 As String)

		Dim i As Integer

		For i = 0 To cb거래처코드.Items.Count - 1
			cb거래처코드.SelectedIndex = i
			Dim arrstr() As String = cb거래처코드.Text.Split("="c)
			If UBound(arrstr, 1) >= 1 Then
				If arrstr(1) = str거래처코드 Then
					Exit For
				End If
			End If
		Next

		If (i = cb거래처코드.Items.Count) Then
			Dim str신규항목 As String
			str신규항목 = str거래처명 & "=" & str거래처코드
			cb거래처코드.Items.Add(str신규항목)
			cb거래처코드.Text = str신규항목
		End If

		' 외부에서 이 변수를 사용합니다.
		m_전표.거래처코드 = str거래처코드
		m_전표.거래처명 = str거래처명

	End Sub

	Private Sub ucb전표종류_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ucb전표종류.KeyDown
		' ==============================================================================
		Try
			If m_bDoEvents = False Then Exit Sub

			With e
				Select Case .KeyValue
					'//0013enter key
					'//0034page down key
					Case Keys.Enter, Keys.PageDown
						cb거래처코드.Focus()
					Case Keys.D1
						If .Alt Then
							' 거래처 최근 거래내역
							process거래처최근거래내역조회()
						End If
					Case Keys.D2
						If .Alt Then
							' 거래처 거래처 원장
							process거래처거래처원장조회()
						End If
					Case Keys.F11
						process저장후계속(False)
					Case Keys.F12
						process저장후닫기(False)
					Case Keys.Escape
						process닫기()
				End Select
			End With
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub

	Private Sub set운반비부담자(ByVal str운반비부담자 As String)

		Dim i As Integer

		For i = 0 To cb운반비부담.Items.Count - 1
			If cls공통.getSplitValue(CStr(cb운반비부담.Items.Item(i)), 1) = str운반비부담자 Then
				cb운반비부담.SelectedIndex = i
				Exit For
			End If
		Next

		If str운반비부담자 = "" Then cb운반비부담.SelectedIndex = 0
	End Sub

	Private Sub check사업장정보()
		'===========================================================
		m_거래처.check사업장정보()
	End Sub

	Private Sub select거래처(ByRef str거래처명 As String, ByRef str거래처코드 As String)
		'===========================================================

		check사업장정보()

		' 지우지 말것...
		'select_화면을 사용합니다.
		str거래처코드 = ""
		Dim dlg As New CustomerSearchForm("")

		dlg.m_strCallerID = cls공통.getScrId(ScreenId)
		dlg.m_str전표종류 = m_str전표종류	'입고/출고/외주입고/외주출고
		dlg.m_str거래처명 = str거래처명
		dlg.m_str거래처코드 = ""
		dlg.m_str거래처구분 = ""

		Select Case cls공통.checknull(ucb전표종류.Value, "S")
			Case cls전표종류.사업장입고, cls전표종류.사업장출고
				dlg.m_str거래처구분 = cls거래처구분.사업장
		End Select

		dlg.ShowDialog()

		If dlg.m_bSelected Then
			str거래처코드 = dlg.m_str거래처코드
			str거래처명 = dlg.m_str거래처명

			Dim m_거래처 As New cls거래처마스터(ScreenId)

			With m_거래처

				.거래처코드 = str거래처코드
				If .read레코드() Then

					m_str고객담당자 = .고객담당자
					cb영업담당자.Text = .고객담당자
					set운반비부담자(.여신한도.운반비부담자)

					' 전표 데이타 구조에 값을 설정
					' 입력필드에는 값을 설정할 필요가 없다.
					' 일단 전표데이타에 값을 설정하면 setDialog...()에 의해
					' 다이어로그에 값을 설정한다.
					'-----------------------------------------------------------------------
					m_전표.거래처코드 = .거래처코드
					m_전표.거래처명 = .거래처명
					m_전표.전화 = .전화
					m_전표.긴급전화 = .긴급전화
					'-----------------------------------------------------------------------

					set제목()

					If m_str작업종류 = cls작업종류.추가 Then
						set부가세계산여부()
						If Not chk부가세계산.Checked Then
							If .여신한도.계산서발행여부 = "Y" Then
								chk부가세계산.Checked = True
							End If
						End If
					End If

				End If

			End With
		End If
		dlg.Dispose()

	End Sub

	Private Sub cb거래처코드_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb거래처코드.Enter
		'===========================================================
		m_old배경 = cb거래처코드.BackColor
		m_old전경 = cb거래처코드.ForeColor
		cb거래처코드.BackColor = g_작업환경.커서_배경색상
		cb거래처코드.ForeColor = g_작업환경.커서_전경색상
	End Sub

	Private Sub cb거래처코드_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb거래처코드.Leave
		'===========================================================
		cb거래처코드.BackColor = m_old배경
		cb거래처코드.ForeColor = m_old전경
	End Sub

	Private Sub cb거래처코드_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb거래처코드.KeyDown
		' ==============================================================================

		Dim str거래처명, str거래처코드 As String

		Try
			If m_bDoEvents = False Then Exit Sub

			With e
				Select Case .KeyValue
					'//0013enter key
					Case Keys.Enter
						str거래처명 = Trim(cb거래처코드.Text)

						If str거래처명 = "" Then
							MsgBox("검색할 문자가 필요합니다." & vbCrLf & _
									"찾고자 하는 사업장명 중 일부 단어만 입력하여 찾을 수 있습니다.", vbInformation)

							Exit Sub
						End If

						str거래처명 = cls공통.getSplitValue(str거래처명, 0)

						' 거래처 체크:
						select거래처(str거래처명, str거래처코드)

						If str거래처코드 = "" Then Exit Sub

						updateCombo거래처코드(str거래처명, str거래처코드)

						'mod.060320 시작
						With m_타사업장
							.사업장코드 = m_전표.거래처코드
							.사업장코드 = .사업장코드.Replace("$", "")
							.read레코드(.사업장코드)
							m_창고.DB명 = .DB명
							m_창고.DB소유자 = .DB소유자명
						End With

						Dim str_DB위치 As String = ""
						If m_타사업장.DB명 <> "" Then
							str_DB위치 = m_타사업장.DB명
							If m_타사업장.DB소유자명 <> "" Then
								str_DB위치 += "." & m_타사업장.DB소유자명
							End If
							str_DB위치 += "."
						End If
						cls창고정보.load창고리스트(cb창고번호2, str_DB위치, False)
						'mod.060320 끝

						If cb창고번호2.Items.Count > 0 Then
							cb창고번호2.SelectedIndex = 0
						End If

						lb상태.Text = ""
						lb상태.ForeColor = Control.DefaultForeColor

						If dt거래일자.Value.Date <> Date.Now.Date Then
							lb상태.Text = "거래일자가 맞는지 꼭 확인하시기 바랍니다."
							lb상태.ForeColor = Color.Red
						End If

						If spread매입매출장.ActiveSheet.RowCount <= 0 Then
							spread매입매출장.ActiveSheet.Rows.Add(0, 1)
							spread매입매출장.ActiveSheet.ActiveRowIndex = 0
						End If

						'mod.220216 다음 탭이 운반비부담 콤보박스이므로 바로 spread로 진입함.
						Me.SelectNextControl(spread매입매출장, True, False, True, False)

						' mod20060529...
						' 거래처명을 입력하면 첫번째 품목의 품목명으로 커서이동
						Dim r As Integer = 0
						With spread매입매출장
							.Focus()
							With .ActiveSheet
								r = .ActiveRowIndex
								.SetActiveCell(r, 5)
								setBorder(r, 5)
							End With
							'add.090202
							.ImeMode = System.Windows.Forms.ImeMode.Alpha
							'end.090202
						End With

						autoMake적요()

					Case Keys.D1
						If .Alt Then
							' 거래처 최근 거래내역
							process거래처최근거래내역조회()
						End If
					Case Keys.D2
						If .Alt Then
							' 거래처 거래처 원장
							process거래처거래처원장조회()
						End If
					Case Keys.F11
						process저장후계속(False)
					Case Keys.F12
						process저장후닫기(False)
					Case Keys.Escape
						process닫기()
				End Select
			End With

		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub

	Private Function autoMake적요(Optional ByVal b입력값구함 As Boolean = True, Optional ByVal b덮어쓰기 As Boolean = True) As String
		Dim i As Integer
		Dim str적요 As String

		Dim str품목명, str첫번째상품명, str전표종류, str거래처명 As String
		Dim n품목수 As Integer

		autoMake적요 = ""

		Try
			If Not b덮어쓰기 And Not Trim(ed적요.Text) = "" Then Exit Function

			If spread매입매출장.ActiveSheet.RowCount <= 0 Then
				ed적요.Text = ""
				Exit Function
			End If

			If m_str작업종류 = cls작업종류.조회 Then Exit Function

			'-------------------------------------------------
			' Spread에 입력된 품목수는?
			'-------------------------------------------------
			n품목수 = 0
			For i = 0 To spread매입매출장.ActiveSheet.RowCount - 1
				If Trim(spread매입매출장.ActiveSheet.Cells(i, 4).Text) <> "" Then
					n품목수 = n품목수 + 1
				End If
			Next

			If n품목수 = 0 Then Exit Function
			str첫번째상품명 = spread매입매출장.ActiveSheet.Cells(0, 5).Text
			'-------------------------------------------------

			If b입력값구함 Then
				getDialogItems()
			End If

			'-------------------------------------------------
			' 거래처명 및 전표종류
			'-------------------------------------------------
			str적요 = ""
			str거래처명 = m_전표.거래처명
			If str거래처명 <> "" Then

				str전표종류 = m_전표.전표종류

				Select Case str전표종류
					Case cls전표종류.사업장입고
						str적요 = "입고: 사업장 " & str거래처명 & "에서"
					Case cls전표종류.사업장출고
						str적요 = "출고: 사업장 " & str거래처명 & "에"
				End Select
			End If

			str적요 = str적요 & " " & str첫번째상품명
			If n품목수 > 1 Then
				str적요 = str적요 & " 외 " & CStr(n품목수 - 1) & "개 품목"
			Else
				str적요 = str적요 & " 품목"
			End If

			If b입력값구함 Then
				ed적요.Text = str적요
			Else
				m_전표.적요 = str적요
			End If

			autoMake적요 = str적요

		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Function

	Private Sub process부가세재계산()
		'===============================================================================
		'
		Dim n수량, n단가, n공급가액, n부가세, n합계금액 As Double
		Dim d부가세율 As Double
		Dim d부가세계산율 As Double
		Dim i As Integer

		Try
			m_bDoEvents = False

			d부가세율 = g_작업환경.d부가세율 / 100.0#
			d부가세계산율 = (g_작업환경.d부가세율 + 100) / 100.0#

			With spread매입매출장.ActiveSheet
				If .RowCount <= 0 Then Exit Try

				For i = 0 To .RowCount - 1

					n수량 = CDbl(cls공통.checknull(.Cells(i, 10).Text, "D"))
					n단가 = CDbl(cls공통.checknull(.Cells(i, 11).Text, "D"))
					n공급가액 = CDbl(cls공통.checknull(.Cells(i, 13).Text, "D"))

					n부가세 = 0
					n합계금액 = 0

					'-------------------------------------------------------------------------
					' 수량이 0이 아니고, 합계금액이 0이면
					' 수량/단가로 합계금액을 구해서 입력해준다.
					'-------------------------------------------------------------------------
					If n공급가액 = 0 And n수량 <> 0 And n단가 <> 0 Then
						calc금액(i)
						n공급가액 = CDbl(cls공통.checknull(.Cells(i, 13).Text, "D"))
					End If
					'-------------------------------------------------------------------------

					If n수량 <> 0 And n공급가액 <> 0 Then
						If chk부가세계산.Checked Then
							'nested if로 했으나 검사조건이 다시 생겨서 다음과 같이 변경함.
							n부가세 = cls작업환경.round_internal(n공급가액 * d부가세율)
						Else
							n부가세 = 0
						End If
						n합계금액 = n공급가액 + n부가세

						Select Case ucb전표종류.Value
							Case cls전표종류.사업장입고
								If g_작업환경.b부가세포함매입단가 Then
									n단가 = cls작업환경.round_internal(n합계금액 / n수량)
									If chk부가세계산.Checked Then
										n단가 = cls작업환경.round_internal(n단가)
										n합계금액 = n수량 * n단가
										n부가세 = n합계금액 - n공급가액
									Else
										n공급가액 = n수량 * n단가
										n합계금액 = n공급가액
									End If
								End If
							Case cls전표종류.사업장출고
								If g_작업환경.b부가세포함단가 Then
									n단가 = cls작업환경.round_internal(n합계금액 / n수량)
									If chk부가세계산.Checked Then
										n단가 = cls작업환경.round_internal(n단가)
										n합계금액 = n수량 * n단가
										n부가세 = n합계금액 - n공급가액
									Else
										n공급가액 = n수량 * n단가
										n합계금액 = n공급가액
									End If
								End If
						End Select

						.Cells(i, 11).Text = cls작업환경.format_internal_price(n단가)
					End If

					'-------------------------------------------------------------------------
					' 계산된 금액을 각각 입력
					'-------------------------------------------------------------------------
					.Cells(i, 13).Text = cls작업환경.format_internal(n공급가액)
					.Cells(i, 14).Text = cls작업환경.format_internal(n부가세)
					.Cells(i, 15).Text = cls작업환경.format_internal(n합계금액)
				Next
			End With

			calcSpread()

			spread매입매출장.Focus()
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
		m_bDoEvents = True

	End Sub

	Private Sub chk부가세계산_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk부가세계산.CheckedChanged
		'===========================================================
		' 아무것도 없는 상태에서 계산서 체크하면 에러가 발생함...
		If m_bDoEvents = False Then Exit Sub

		With spread매입매출장.ActiveSheet
			.Columns(13).Visible = chk부가세계산.Checked
			.Columns(14).Visible = chk부가세계산.Checked
		End With

		process부가세재계산()
	End Sub

	Public Sub calc금액(row As Integer)

		Dim is부가세포함단가 As Boolean
		Dim n단가 As Double = 0
		Dim n공급가액합계, n공급가액, n부가세 As Double
		Dim n수량 As Double = 1

		is부가세포함단가 = True

		'add.091109
		n수량 = CDbl(cls공통.checknull(spread매입매출장.ActiveSheet.Cells(row, 10).Text, "D"))
		n단가 = CDbl(cls공통.checknull(spread매입매출장.ActiveSheet.Cells(row, 11).Text, "D"))

		n공급가액 = 0
		n부가세 = 0
		n공급가액합계 = 0

		' 전표종류를 가져온 후 상위놈의 부가세포함단가를 결정한다.
		' 수량/단가가 변경되면 금액을 그결과로 변경한다. : 0이 되면 근본적으로 상위에서 연산조작 자체를 하지 않으므로 문제는 없으나
		' 데이타 코드 숙지를 위해 0체크를 한다.
		Select Case m_전표.전표종류
			Case cls전표종류.사업장입고
				is부가세포함단가 = g_작업환경.b부가세포함매입단가
			Case Else
				is부가세포함단가 = g_작업환경.b부가세포함단가
		End Select
		'-------------------------------------------------------------------
		If n수량 <> 0 Then

			'add.091109
			If chk부가세계산.Checked Then
				' 부가세포함단가이면 합계금액은 단가 x 수량이다.
				If is부가세포함단가 Then
					n공급가액합계 = n수량 * n단가
					' round후 역산과정에서 다시 round하므로 이와 같이 처리함
					n공급가액 = cls작업환경.round_internal(n공급가액합계 / ((g_작업환경.d부가세율 + 100) / 100.0#))
					n부가세 = n공급가액합계 - n공급가액
				Else
					'' 부가세포함단가가 아니면 합계금액 x 부가세
					n공급가액 = n수량 * n단가
					n부가세 = cls작업환경.round_internal(n공급가액 * (g_작업환경.d부가세율 / 100.0#))
					n공급가액합계 = n공급가액 + n부가세
				End If
			Else
				n공급가액 = n수량 * n단가
				n부가세 = 0
				n공급가액합계 = n공급가액 + n부가세
			End If
		End If

		'-------------------------------------------------------------------

		spread매입매출장.ActiveSheet.Cells(row, 13).Text = cls작업환경.format_internal(n공급가액)
		spread매입매출장.ActiveSheet.Cells(row, 14).Text = cls작업환경.format_internal(n부가세)
		spread매입매출장.ActiveSheet.Cells(row, 15).Text = cls작업환경.format_internal(n공급가액합계)

	End Sub

	Private Sub calc수량(row As Integer)
		'===========================================================
		' 금액변경시는 항상 수량이 변경된 경우이다.
		' 그러나 그 원인이 금액을 변경했는지 수량을 변경했는지는 알수 없다.
		' 그러므로 단가를 기준으로 해서 수량을 결정한다.
		' 단, 단가가 0이면 수량을 계산할 수 있는 방법이 없다.

		Dim b부가세포함단가 As Double
		Dim n단가 As Double
		Dim n공급가액 As Double
		Dim n부가세 As Double
		Dim n합계금액 As Double
		Dim n수량 As Double

		Dim old_doevent As Boolean = m_bDoEvents

		Try
			m_bDoEvents = False

			Dim str전표종류 As String
			With spread매입매출장.ActiveSheet
				n단가 = CDbl(cls공통.checknull(.Cells(row, 11).Text, "D"))
				If n단가 = 0 Then Exit Try

				n공급가액 = CDbl(cls공통.checknull(.Cells(row, 13).Text, "D"))
				n부가세 = CDbl(cls공통.checknull(.Cells(row, 14).Text, "D"))
				n합계금액 = CDbl(cls공통.checknull(.Cells(row, 15).Text, "D"))

				' 전표종류를 가져온 후 상위놈의 부가세포함단가를 결정한다.
				' 수량/단가가 변경되면 금액을 그결과로 변경한다. : 0이 되면 근본적으로 상위에서 연산조작 자체를 하지 않으므로 문제는 없으나
				' 데이타 코드 숙지를 위해 0체크를 한다.
				str전표종류 = m_전표.전표종류
				Select Case str전표종류
					Case cls전표종류.사업장입고
						b부가세포함단가 = CDbl(g_작업환경.b부가세포함매입단가)
					Case Else
						b부가세포함단가 = CDbl(g_작업환경.b부가세포함단가)
				End Select

				If b부가세포함단가 <> 0 Then
					If chk부가세계산.Checked Then
						n수량 = cls작업환경.round_internal(n합계금액 / n단가)
					Else
						n수량 = cls작업환경.round_internal(n공급가액 / n단가)
					End If
				Else
					n수량 = cls작업환경.round_internal(n공급가액 / n단가)
				End If

				.Cells(row, 10).Text = cls작업환경.format_internal_qty(n수량)
			End With

		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try

		m_bDoEvents = old_doevent

	End Sub


End Class
