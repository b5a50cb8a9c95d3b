Imports System.Math
Imports System.Threading
Partial Public Class PurchaseSalesVoucherForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Events stay off while the unsaved-change check runs, so control events raised by
	''' getDialogItems inside check수정된자료 are ignored. The prompt appears only in add or edit mode,
	''' when the voucher was not saved and either the header or the grid items changed. Answering
	''' anything but Yes cancels the close and turns events back on.
	''' </summary>
	Private Sub frm1102_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		Dim b수정됨 As Boolean
		Try
			m_bDoEvents = False
			Select Case m_str작업종류
				Case DatabaseManager.cls작업종류.추가, DatabaseManager.cls작업종류.수정
					b수정됨 = check수정된자료()
					If Not m_b전표저장됨 And (b수정됨 Or m_b품목수정됨) Then
						If MsgBox("수정된 자료를 저장하지 않았습니다." + vbCrLf + vbCrLf + "정말로 창을 닫으시겠습니까?", vbExclamation + vbYesNo) <> vbYes Then
							e.Cancel = True
							m_bDoEvents = True
							Return
						End If
					End If
			End Select
		Catch ex As Exception
		End Try
		m_bDoEvents = True

		' Any exception in the check is swallowed and the close goes ahead. From here on, settings
		' are saved, the screen's work status is cleared and the unit price window is closed, in
		' that order, before m_bClosing is set.
		saveConfig()
		cls작업상태.update작업상태(ScreenId, "")
		Call dispose0093()

		If g_작업환경.b매출단가선택화면_사용여부 Then
			If Not m_dlg단가 Is Nothing Then
				m_dlg단가.Close()
			End If
		End If

		m_bClosing = True

	End Sub

	''' <summary>
	''' While the unit price window is in use, it is moved each time this form moves or is resized,
	''' so it stays placed relative to this form.
	''' </summary>
	Private Sub frm1102_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
		If g_작업환경.b매출단가선택화면_사용여부 Then
			set단가윈도우위치()
		End If
	End Sub

	Private Sub frm1102_resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
		If g_작업환경.b매출단가선택화면_사용여부 Then
			set단가윈도우위치()
		End If
	End Sub

	Private Sub frm1102_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
		Me.Opacity = 30
		Me.Refresh()
		cls작업상태.update작업상태(ScreenId, "")

		If g_작업환경.b매출단가선택화면_사용여부 Then
			If Not m_dlg단가 Is Nothing Then
				m_dlg단가.Opacity = 20
				m_dlg단가.Validate()
			End If
		End If
	End Sub

	''' <summary>
	''' Mouse movement resets the screen saver start time, as activation and total amount edits also
	''' do.
	''' </summary>
	Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
		g_작업환경.화면보호기_시작시간 = Date.Now
	End Sub

	Private Sub frm1102_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

		g_작업환경.화면보호기_시작시간 = Date.Now

		Try
			' Focus is placed only on the first activation; later activations only restore
			' opacity, clear the work status and bring back the unit price window.
			If m_bIsFirstTime Then
				m_bIsFirstTime = False

				Select Case m_str작업종류
					Case DatabaseManager.cls작업종류.수정
						' In edit mode, cell (0, 10) is the quantity column of the first row,
						' going by strFieldArray. Starting and then stopping editing puts the
						' cursor there without changing the value.
						With spread매입매출장
							.Focus()
							.ActiveSheet.SetActiveCell(0, 10)
							.StartCellEditing(Nothing, False)
							.StopCellEditing()
						End With
					Case DatabaseManager.cls작업종류.조회
						ed내부전달사항.Focus()
					Case Else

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
							' When the client box is disabled, the grid gets at least one row, and
							' the cursor goes to column 5, which strFieldArray labels 상품명. Edit
							' mode is switched on, then off again after DoEvents and a 100 ms
							' pause, so the grid can process it.
							With spread매입매출장
								If .ActiveSheet.RowCount <= 0 Then
									.ActiveSheet.AddRows(0, 1)
								End If
								.Focus()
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

			Me.Opacity = 100
			cls작업상태.update작업상태(ScreenId, "")

			If g_작업환경.b매출단가선택화면_사용여부 Then
				m_dlg단가.Opacity = 100
				m_dlg단가.Validate()
				set단가윈도우위치()
			End If
		Catch ex As Exception
			' A failure during activation sets the error flag, shows the message and closes the
			' form. The close still goes through the Closing handler.
			m_b오류발생 = True
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
			Me.Close()
		End Try

		Call dispose0093()

	End Sub

	Private Sub frm1102_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Events stay off for the whole load, so change handlers fired while initForms fills the
		' controls do nothing. If initForms fails, or an exception is thrown, they are never
		' turned back on before the form closes.
		m_bDoEvents = False
		Try
			Me.Cursor = Cursors.WaitCursor
			If initForms() = False Then
				m_b오류발생 = True
				Me.Close()
				Exit Sub
			End If
			' With auto-save set, the voucher is saved and the form closed right after loading.
			If m_b자동저장 Then
				Call process저장후닫기(False)
			End If
		Catch ex As Exception
			Me.Cursor = Cursors.Default
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
			m_b오류발생 = True
			Me.Close()
			Exit Sub
		End Try

		Me.Cursor = Cursors.Default
		m_bDoEvents = True
	End Sub

	Private Sub btn저장후계속_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn저장후계속.Click
		' Save buttons do nothing while events are off, for example during load or a
		' recalculation.
		If m_bDoEvents = False Then Exit Sub
		Call process저장후계속(False)
	End Sub

	Private Sub btn저장후닫기_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn저장후닫기.Click
		If m_bDoEvents = False Then Exit Sub
		Call process저장후닫기(False)
	End Sub

	Private Sub btn취소_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn취소.Click
		' Cancel goes through the Closing handler, which asks before discarding unsaved changes.
		Me.Close()
	End Sub

	Private Sub ed공급가액_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed공급가액.TextChanged
		Dim d공급가액, d부가세, d합계금액 As Double
		Try
			If m_bDoEvents = False Then Exit Sub
			If Trim(ed공급가액.Text) = "" Then Exit Sub
			d공급가액 = CDbl(cls공통.checknull(ed공급가액.Text, "D"))
			d부가세 = d공급가액 * 0.1
			d합계금액 = d공급가액 + d부가세
			' Events are turned off before writing the VAT and total boxes, so their own
			' TextChanged handlers exit at once instead of recalculating in turn. They are set
			' back to True afterwards, even after an exception. Here VAT is a fixed 10% of supply:
			' 10,000 gives 1,000 VAT and an 11,000 total.
			m_bDoEvents = False
			ed부가세.Text = cls작업환경.format_internal(d부가세)
			ed합계금액.Text = cls작업환경.format_internal(d합계금액)
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
		m_bDoEvents = True
	End Sub

	Private Sub ed부가세_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed부가세.TextChanged
		Dim d공급가액, d부가세, d합계금액 As Double
		Try
			If m_bDoEvents = False Then Exit Sub
			' A VAT edit changes only the total: supply 10,000 with VAT 900 gives 10,900.
			If Trim(ed공급가액.Text) = "" Or Trim(ed부가세.Text) = "" Then Exit Sub
			d공급가액 = CDbl(cls공통.checknull(ed공급가액.Text, "D"))
			d부가세 = CDbl(cls공통.checknull(ed부가세.Text, "D"))
			d합계금액 = d공급가액 + d부가세
			m_bDoEvents = False
			ed합계금액.Text = cls작업환경.format_internal(d합계금액)
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
		m_bDoEvents = True
	End Sub

	Private Sub ed합계금액_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed합계금액.TextChanged
		Dim d공급가액, d부가세, d합계금액 As Double
		Dim d원금 As Double
		Dim d입금액, d이자 As Double

		Try
			If m_bDoEvents = False Then Exit Sub

			g_작업환경.화면보호기_시작시간 = Date.Now

			If Trim(ed합계금액.Text) = "" Then Exit Sub
			d합계금액 = CDbl(cls공통.checknull(ed합계금액.Text, "D"))
			d공급가액 = d합계금액
			' When VAT calculation is on, the total is split by the configured rate: with a rate
			' of 10, 11,000 / 1.1 = 10,000 supply and 1,000 VAT. When it is off, the whole total
			' becomes supply and VAT is 0.
			If chk부가세계산.Checked Then d공급가액 = cls작업환경.round_internal(d합계금액 / ((g_작업환경.d부가세율 + 100) / 100.0#))
			d부가세 = d합계금액 - d공급가액
			d입금액 = 0
			d원금 = 0
			d이자 = 0
			m_bDoEvents = False
			ed공급가액.Text = cls작업환경.format_internal(d공급가액)
			ed부가세.Text = cls작업환경.format_internal(d부가세)
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
		m_bDoEvents = True
	End Sub

#Region "거래처 관련"

	''' <summary>
	''' Combo items have the form name=code. Each item is selected in turn and its text is split at
	''' '=' until the code matches, which leaves the matching item selected. If no item matches, ix
	''' ends equal to Count, including when the combo is empty, and a new "name=code" item is added
	''' and shown. Either way m_전표 takes the passed code and name.
	''' </summary>
	Private Sub updateCombo거래처코드(ByVal str거래처명 As String, ByVal str거래처코드 As String)
		Dim ix As Integer
		Dim strValue As String
		Dim arr코드 As String()
		For ix = 0 To cb거래처코드.Items.Count - 1
			cb거래처코드.SelectedIndex = ix
			arr코드 = cb거래처코드.Text.Split("="c)
			If UBound(arr코드) >= 1 Then
				If arr코드(1) = str거래처코드 Then Exit For
			End If
		Next
		If ix = cb거래처코드.Items.Count Then
			strValue = str거래처명 + "=" + str거래처코드
			cb거래처코드.Items.Add(strValue)
			cb거래처코드.Text = strValue
		End If
		m_전표.거래처코드 = str거래처코드
		m_전표.거래처명 = str거래처명
	End Sub

	Private Sub ucb전표종류_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ucb전표종류.KeyDown
		Try

			If m_bDoEvents = False Then Exit Sub

			' Enter or PageDown moves to the client box. Alt+1 and Alt+2 open the client's recent
			' transactions and ledger. F11 saves and continues, F12 saves and closes, and Esc
			' closes.
			Select Case e.KeyValue
				Case Keys.Enter, Keys.PageDown
					cb거래처코드.Focus()
				Case Keys.D1
					If e.Alt Then process거래처최근거래내역조회()
				Case Keys.D2
					If e.Alt Then process거래처거래처원장조회()
				Case Keys.F11
					Call process저장후계속(False)
				Case Keys.F12
					Call process저장후닫기(False)
				Case Keys.Escape
					Call process닫기()
			End Select

		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub

	Private Sub select거래처(ByRef str거래처명 As String, ByRef str거래처코드 As String)

		' The code is cleared first, so an empty code after the call means the search dialog was
		' cancelled or the record could not be read.
		str거래처코드 = ""

		Dim dlg As New CustomerSearchForm("")
		dlg.m_strCallerID = cls공통.getScrId(ScreenId)
		dlg.m_str전표종류 = m_str전표종류
		dlg.m_str거래처명 = str거래처명
		dlg.m_str거래처코드 = ""
		dlg.m_str거래처구분 = ""

		Dim rs As cls거래처마스터

		Dim str전표종류 As String = cls공통.checknull(ucb전표종류.Value, "S")

		' For a quotation, the search dialog is given the 매출처 client kind.
		Select Case str전표종류
			Case cls전표종류.견적서
				dlg.m_str거래처구분 = cls거래처구분.매출처
		End Select

		dlg.ShowDialog()

		If dlg.m_bSelected Then
			str거래처코드 = dlg.m_str거래처코드
			str거래처명 = dlg.m_str거래처명
			rs = New cls거래처마스터(ScreenId)
			With rs
				.거래처코드 = str거래처코드
				If .read레코드 Then
					m_str고객담당자 = .고객담당자
					cb영업담당자.Text = .고객담당자
					m_전표.거래처코드 = .거래처코드
					m_전표.거래처명 = .거래처명
					m_전표.전화 = .전화
					m_전표.긴급전화 = .긴급전화
					' Defaults are written only into empty boxes, never over text the user typed.
					' The card number and bill number boxes receive the client's phone and fax
					' numbers.
					If Trim(ed비고.Text) = "" Then
						ed비고.Text = g_작업환경.견적서_유효기간
					End If
					If Trim(ed내부전달사항.Text) = "" Then
						ed내부전달사항.Text = g_작업환경.견적서_결제조건
					End If
					If Trim(ed카드번호.Text) = "" Then
						ed카드번호.Text = .전화
					End If
					If Trim(ed어음번호.Text) = "" Then
						ed어음번호.Text = .팩스
					End If
					set제목()
					' In add mode only, the VAT flag is first set by set부가세계산여부. It is then
					' switched on when the client's 계산서발행여부 is "Y", and never switched off here.
					' Changing the check box fires its handler, which recalculates the grid if
					' events are on.
					If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
						set부가세계산여부()
						If chk부가세계산.Checked = False Then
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
		' The original colours are kept so Leave can restore them after the highlight.
		m_old배경 = cb거래처코드.BackColor
		m_old전경 = cb거래처코드.ForeColor
		cb거래처코드.BackColor = g_작업환경.커서_배경색상
		cb거래처코드.ForeColor = g_작업환경.커서_전경색상
	End Sub

	Private Sub cb거래처코드_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb거래처코드.Leave
		cb거래처코드.BackColor = m_old배경
		cb거래처코드.ForeColor = m_old전경
	End Sub

	Private Sub cb거래처코드_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb거래처코드.KeyDown
		Dim str거래처명, str거래처코드 As String
		Try
			If m_bDoEvents = False Then Exit Sub
			Select Case e.KeyValue
				Case Keys.Enter
					str거래처명 = Trim(cb거래처코드.Text)
					If str거래처명 = "" Then
						MsgBox("검색할 문자가 필요합니다." + vbCrLf + "찾고자 하는 거래처 정보 중 일부 단어만 입력하여 찾을 수 있습니다.", MsgBoxStyle.Information)
						Exit Sub
					Else
						' Only the first piece returned by getSplitValue is used as search text.
						' This matters when the box holds a full name=code item.
						str거래처명 = cls공통.getSplitValue(str거래처명, 0)
						select거래처(str거래처명, str거래처코드)
						If str거래처코드 = "" Then
							Exit Sub
						Else
							updateCombo거래처코드(str거래처명, str거래처코드)
							setDialog외상잔액(str거래처코드)

							lb상태.Text = ""
							lb상태.ForeColor = Control.DefaultForeColor
							' A warning is shown when the transaction date is not today.
							If dt거래일자.Value.Date <> Date.Now.Date Then
								lb상태.Text = "거래일자가 맞는지 꼭 확인하시기 바랍니다."
								lb상태.ForeColor = Color.Red
							End If

							' After a client is chosen, the grid gets a row if it is empty, and
							' the cursor moves to column 5 of the active row with Latin input
							' mode.
							If spread매입매출장.ActiveSheet.RowCount <= 0 Then
								spread매입매출장.ActiveSheet.Rows.Add(0, 1)
								spread매입매출장.ActiveSheet.ActiveRowIndex = 0
							End If
							Me.SelectNextControl(spread매입매출장, True, False, True, False)

							Dim nRow As Integer = 0

							With spread매입매출장
								.Focus()
								With .ActiveSheet
									nRow = .ActiveRowIndex
									.SetActiveCell(nRow, 5)
									Call setBorder(nRow, 5)
								End With
								.ImeMode = Windows.Forms.ImeMode.Alpha
							End With
						End If
					End If
				Case Keys.D1
					If e.Alt Then process거래처최근거래내역조회()
				Case Keys.D2
					If e.Alt Then process거래처거래처원장조회()
				Case Keys.F11
					Call process저장후계속(False)
				Case Keys.F12
					Call process저장후닫기(False)
				Case Keys.Escape
					Call process닫기()
			End Select
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub

#End Region

	Private Sub process부가세재계산()
		Dim n As Integer
		Dim d수량, d단가, d공급가액, d부가세, d합계금액, d부가세율, d부가세율2 As Double
		Try
			' For each row, VAT is recomputed from the stored supply amount: with a rate of 10,
			' supply 10,000 gives 1,000 VAT and an 11,000 total, or 0 VAT when the box is
			' unchecked. Rows with zero quantity or zero supply keep their supply and get 0 VAT
			' and 0 total.
			m_bDoEvents = False
			d부가세율 = g_작업환경.d부가세율 / 100
			d부가세율2 = (g_작업환경.d부가세율 + 100) / 100
			With spread매입매출장.ActiveSheet
				If .RowCount > 0 Then
					For n = 0 To .RowCount - 1
						d수량 = CDbl(cls공통.checknull(.Cells(n, 10).Text, "D"))
						d단가 = CDbl(cls공통.checknull(.Cells(n, 11).Text, "D"))
						d공급가액 = CDbl(cls공통.checknull(.Cells(n, 13).Text, "D"))
						d부가세 = 0
						d합계금액 = 0
						If d공급가액 = 0 And d수량 <> 0 And d단가 <> 0 Then
							calc금액(n)
						End If
						If d수량 <> 0 And d공급가액 <> 0 Then
							If chk부가세계산.Checked = True Then
								d부가세 = cls작업환경.round_internal(d공급가액 * d부가세율)
							Else
								d부가세 = 0
							End If
							d합계금액 = d공급가액 + d부가세
							' For a quotation with VAT-inclusive prices, the unit price is derived
							' again from the total: 11,000 over a quantity of 2 gives 5,500.
							Select Case ucb전표종류.Value
								Case cls전표종류.견적서
									If g_작업환경.b부가세포함단가 Then
										d단가 = cls작업환경.round_internal(d합계금액 / d수량)
										If chk부가세계산.Checked Then
											d단가 = cls작업환경.round_internal(d단가)
											d합계금액 = d수량 * d단가
											d부가세 = d합계금액 - d공급가액
										Else
											d공급가액 = d수량 * d단가
											d합계금액 = d공급가액
										End If
									End If
							End Select
							.Cells(n, 11).Text = cls작업환경.format_internal_price(d단가)
						End If
						.Cells(n, 13).Text = cls작업환경.format_internal(d공급가액)
						.Cells(n, 14).Text = cls작업환경.format_internal(d부가세)
						.Cells(n, 15).Text = cls작업환경.format_internal(d합계금액)
					Next n
					' Totals are summed again after every row is rewritten, and events come back
					' on at the end even after an error.
					calcSpread()
					spread매입매출장.Focus()
				End If
			End With
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
		m_bDoEvents = True
	End Sub

	Private Sub chk부가세계산_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk부가세계산.CheckedChanged
		If m_bDoEvents = False Then Exit Sub
		With spread매입매출장.ActiveSheet
			' The supply and VAT columns (13 and 14) are visible only while VAT calculation is on.
			.Columns(13).Visible = chk부가세계산.Checked
			.Columns(14).Visible = chk부가세계산.Checked
		End With
		Call process부가세재계산()
	End Sub

	''' <summary>
	''' Quantity is read from column 10 and price from column 11, and the results go to columns 13
	''' to 15; a zero quantity writes zeros to all three. The quotation choice reads m_전표.전표종류, not
	''' the combo, so it follows what m_전표 last held.
	''' </summary>
	Public Sub calc금액(ByVal row As Integer)
		Dim b견적서 As Boolean
		Dim d공급가액, d부가세, d수량, d단가, d합계금액 As Double

		d단가 = 0
		d수량 = 1

		b견적서 = True

		d수량 = CDbl(cls공통.checknull(spread매입매출장.ActiveSheet.Cells(row, 10).Text, "D"))
		d단가 = CDbl(cls공통.checknull(spread매입매출장.ActiveSheet.Cells(row, 11).Text, "D"))

		d공급가액 = 0
		d부가세 = 0
		d합계금액 = 0

		b견적서 = False

		Select Case m_전표.전표종류
			Case cls전표종류.견적서
				b견적서 = g_작업환경.b부가세포함단가
		End Select

		If d수량 <> 0 Then
			If chk부가세계산.Checked Then
				' With VAT-inclusive quotation prices, the price already contains VAT: 3 × 1,100 =
				' 3,300 total, 3,000 supply, 300 VAT. Otherwise VAT is added on top: 3 × 1,000 =
				' 3,000 supply plus 300 VAT.
				If b견적서 Then
					d합계금액 = d수량 * d단가
					d공급가액 = cls작업환경.round_internal(d합계금액 / ((g_작업환경.d부가세율 + 100) / 100))
					d부가세 = d합계금액 - d공급가액
				Else
					d공급가액 = d수량 * d단가
					d부가세 = cls작업환경.round_internal(d공급가액 * (g_작업환경.d부가세율 / 100))
					d합계금액 = d공급가액 + d부가세
				End If
			Else
				d공급가액 = d수량 * d단가
				d부가세 = 0
				d합계금액 = d공급가액 + d부가세
			End If
		End If

		spread매입매출장.ActiveSheet.Cells(row, 13).Text = cls작업환경.format_internal(d공급가액)
		spread매입매출장.ActiveSheet.Cells(row, 14).Text = cls작업환경.format_internal(d부가세)
		spread매입매출장.ActiveSheet.Cells(row, 15).Text = cls작업환경.format_internal(d합계금액)

	End Sub

	Private Sub calc수량(ByVal row As Integer)
		Dim d단가 As Double = 0
		' The previous event state is saved and restored, not forced to True, so nested callers
		' keep their own setting.
		Dim bOldDoEvents As Boolean = m_bDoEvents
		Try
			m_bDoEvents = False
			With spread매입매출장.ActiveSheet
				Dim d수량, d공급가액, d부가세, d합계금액 As Double
				' Column 11 is the divisor; when it is zero nothing is written. For a quotation,
				' the setting is turned into a number only to pick the branch below, and that
				' value is then replaced by the quotient. For example, supply 10,000 over 4 gives
				' 2,500, which is written to column 10 with the quantity format.
				d수량 = CDbl(cls공통.checknull(.Cells(row, 11).Text, "D"))
				If d수량 = 0 Then Exit Try
				d공급가액 = CDbl(cls공통.checknull(.Cells(row, 13).Text, "D"))
				d부가세 = CDbl(cls공통.checknull(.Cells(row, 14).Text, "D"))
				d합계금액 = CDbl(cls공통.checknull(.Cells(row, 15).Text, "D"))
				Select Case m_전표.전표종류명
					Case cls전표종류.견적서
						d단가 = CDbl(g_작업환경.b부가세포함단가)
				End Select
				If d단가 <> 0 Then
					If chk부가세계산.Checked = True Then
						d단가 = cls작업환경.round_internal(d합계금액 / d수량)
					Else
						d단가 = cls작업환경.round_internal(d공급가액 / d수량)
					End If
				Else
					d단가 = cls작업환경.round_internal(d공급가액 / d수량)
				End If

				.Cells(row, 10).Text = cls작업환경.format_internal_qty(d단가)
			End With
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
		m_bDoEvents = bOldDoEvents
	End Sub

	Private Sub updateRowSpread매입매출장(ByVal row As Integer, ByRef 상품 As cls상품마스터, Optional ByVal b조립부품 As Boolean = False)
		Dim d최근단가 As Double
		Dim bOldDoEvents As Boolean = m_bDoEvents
		Dim b부가세포함단가 As Boolean
		Dim d단가 As Double
		Try
			m_bDoEvents = False
			b부가세포함단가 = False
			' getDialogItems runs first so m_전표 holds the current client and voucher type used for
			' the price lookup below.
			getDialogItems()
			With spread매입매출장.ActiveSheet
				If m_str작업종류 = DatabaseManager.cls작업종류.수정 Then
					' In edit mode, the product code the row had before this change is kept in
					' 수정전품번 the first time the row is touched.
					If Trim(.Cells(row, COL_LIST.수정전품번).Text) = "" And Trim(.Cells(row, COL_LIST.상품코드).Text) <> "" Then
						.Cells(row, COL_LIST.수정전품번).Text = .Cells(row, COL_LIST.상품코드).Text
					End If
				End If
				.Cells(row, COL_LIST.상품분류명).Text = 상품.상품분류명
				.Cells(row, COL_LIST.상품제조사).Text = 상품.상품제조사
				.Cells(row, COL_LIST.상품모델명).Text = 상품.상품모델명
				.Cells(row, COL_LIST.상품코드).Text = 상품.상품코드
				.Cells(row, COL_LIST.상품명).Text = 상품.상품명
				.Cells(row, COL_LIST.상품규격).Text = 상품.상품규격
				.Cells(row, COL_LIST.상품단위).Text = 상품.상품단위
				If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
					.Cells(row, COL_LIST.이전매입단가).Text = cls작업환경.format_internal_price(상품.매입가격)
					.Cells(row, COL_LIST.이전매입단가세액포함여부).Text = 상품.매입가격세액포함여부
					' The stock figure comes from cls상품마스터.상품현재고, not from the 상품 passed in. In
					' edit mode, purchase price and stock are refreshed only when the row has none
					' yet or the product changed.
					.Cells(row, COL_LIST.현재고).Text = cls작업환경.format_internal_qty(cls상품마스터.상품현재고.상품현재고)
					.Cells(row, COL_LIST.수정전매입단가).Text = ""
					.Cells(row, COL_LIST.수정전매입단가세액포함여부).Text = ""
				ElseIf Trim(.Cells(row, COL_LIST.이전매입단가).Text) = "" Or Trim(.Cells(row, COL_LIST.수정전품번).Text) <> 상품.상품코드 Then
					.Cells(row, COL_LIST.이전매입단가).Text = cls작업환경.format_internal_price(상품.매입가격)
					.Cells(row, COL_LIST.이전매입단가세액포함여부).Text = 상품.매입가격세액포함여부
					.Cells(row, COL_LIST.현재고).Text = cls작업환경.format_internal_qty(cls상품마스터.상품현재고.상품현재고)
					.Cells(row, COL_LIST.수정전품번).Text = 상품.상품코드
					.Cells(row, COL_LIST.수정전매입단가).Text = ""
					.Cells(row, COL_LIST.수정전매입단가세액포함여부).Text = ""
				End If
			End With

			Dim str전표종류 As String = m_전표.전표종류

			' The retail price is the default. A nonzero last sales price to this client replaces
			' it and turns the price cell pink. When VAT-inclusive prices are on, that price is
			' converted if its stored VAT flag differs from the check box: with a rate of 10,
			' 10,000 becomes 11,000, or 11,000 becomes 10,000.
			d단가 = 상품.상품소매출가격
			If chk거래처최근단가사용.Checked Then
				If m_매입매출장.get최근거래단가(ScreenId, m_전표.거래처코드, 상품.상품코드, cls전표종류.매출, d최근단가, b부가세포함단가) Then
					If d최근단가 <> 0 Then
						d단가 = d최근단가
						If g_작업환경.b부가세포함단가 Then
							If chk부가세계산.Checked And b부가세포함단가 = False Then
								d단가 = cls작업환경.round_internal(d단가 * (g_작업환경.d부가세율 + 100) / 100)
							ElseIf chk부가세계산.Checked = False And b부가세포함단가 Then
								d단가 = cls작업환경.round_internal(d단가 / ((100 + g_작업환경.d부가세율) / 100))
							End If
						End If
						Me.spread매입매출장.ActiveSheet.Cells(row, 11).BackColor = Color.LightPink
					Else
						If g_작업환경.b부가세포함단가 Then
							If chk부가세계산.Checked = False Then
								d단가 = cls작업환경.round_internal(d단가 / ((100 + g_작업환경.d부가세율) / 100))
							End If
						End If
					End If
				Else
					' In the remaining cases the retail price is treated as VAT-inclusive, and VAT
					' is removed when calculation is off: 11,000 becomes 10,000.
					If g_작업환경.b부가세포함단가 Then
						If chk부가세계산.Checked = False Then
							d단가 = cls작업환경.round_internal(d단가 / ((100 + g_작업환경.d부가세율) / 100))
						End If
					End If
				End If
			Else
				If g_작업환경.b부가세포함단가 Then
					If chk부가세계산.Checked = False Then
						d단가 = cls작업환경.round_internal(d단가 / ((100 + g_작업환경.d부가세율) / 100))
					End If
				End If
			End If

			' Assembly parts are always priced at 0.
			If b조립부품 Then
				d단가 = 0
			End If

			Me.spread매입매출장.ActiveSheet.Cells(row, 11).Text = CStr(d단가)

			Call calc금액(row)
			' A zero price puts the cursor on the price column so it can be entered; otherwise the
			' cursor goes to the quantity column.
			If d단가 = 0 Then
				Me.spread매입매출장.ActiveSheet.SetActiveCell(row, 11)
				Me.spread매입매출장.ActiveSheet.AddSelection(row, 11, 1, 1)
			Else
				Me.spread매입매출장.ActiveSheet.SetActiveCell(row, 10)
				Me.spread매입매출장.ActiveSheet.AddSelection(row, 10, 1, 1)
			End If

		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
		m_bDoEvents = bOldDoEvents
	End Sub

#Region "Fields by Designer"

#End Region

End Class
