' Imports issued electronic tax invoices from an exported Excel workbook into the invoice ledger
' and customer master, and sends commands for a selected e-invoice to the e-bill server through
' EB_Connector. The import reads invoice headers from the first sheet, bottom row first, and
' checks each one. It adds any missing customer, then writes one 계산서발행대장 header plus up to four
' 계산서품목리스트 items from the second sheet, each invoice in its own transaction. For the command path,
' process국세청전송처리 and process계산서발행취소 act on the selected invoice and both go through send계산서명령,
' which logs in, sends the command, reads back the status and updates the ledger. The click
' handlers run only while m_bDoEvents is True and then hand off to the process routines.
Partial Public Class ElectronicDocumentForm
	Inherits System.Windows.Forms.Form

	'자료를 가져올때 사업자등록번호가 들어있는 위치

	Private Sub pm국세청전송요청_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm국세청전송요청.Click
		' Ignored while m_bDoEvents is False, like every handler here; otherwise sends the
		' selected invoice to the tax office with the NTS_SND command.
		If Me.m_bDoEvents = False Then Exit Sub
		process국세청전송처리("NTS_SND")
	End Sub

	Private Sub btn전자문서상태수신_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn전자문서상태수신.Click
		If Me.m_bDoEvents = False Then Exit Sub

		process계산서상태수신()
	End Sub

	Private Sub pm영구삭제_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm영구삭제.Click
		If Me.m_bDoEvents = False Then Exit Sub

		process영구삭제()
	End Sub

	''' <summary>
	''' Stops at the first bad row with a message. Invoices committed before that point stay in the
	''' ledger, and so do the rows below it, because the sheet is read upward.
	''' </summary>
	Private Sub process계산서가져오기()
		Dim v_page, i_cnt, i_role, i_mon As Integer
		Dim s_sangho, s_date, s_date2, s_date3, s_date4, s_str As String
		Dim b_trans, b_mocode As Boolean
		Dim v_총건수 As Integer
		Dim v_품목_건수, v_품목순서 As Integer
		Dim mc_Spc As New cls거래처마스터(ScreenId)
		Dim mb As cls세금계산서원장
		Dim mc_ist As New cls계산서발행대장("")
		Dim md_ist As New cls계산서품목리스트("")
		Dim checkNew As Boolean
		Dim infName, infPass As String

		mb = New cls세금계산서원장(ScreenId)
		b_trans = False
		i_mon = 0
		i_cnt = 0
		checkNew = True
		v_품목_건수 = 0

		Try
			'파일을 선택한다.
			Dim openDialog As New OpenFileDialog
			openDialog.Filter = "엑셀파일 (*.xls)|*.xls|엑셀통합문서 (*.xlw)|*.xlw"

			If openDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
				spreadImport.OpenExcel(openDialog.FileName)
			Else
				GoTo SubExit
			End If

			Me.Cursor = Cursors.WaitCursor

			Dim spc As FarPoint.Win.Spread.SheetView = spreadImport.Sheets(0)

			' The workbook must belong to the working company: the business number cell at the
			' fixed import position has to match the configured number exactly after trimming.
			If Trim(spc.Cells(IMPORT_ROW_사업자등록번호, IMPORT_COL_사업자등록번호).Text) <> g_작업환경.회사정보.사업자번호 Then
				MsgBox("가져올 계산서의 사업자등록번호가 상이합니다.", MsgBoxStyle.Critical)
				GoTo SubExit
			End If

			v_총건수 = CInt(cls공통.checknull(spc.Cells(IMPORT_ROW_총건수, i_mon + IMPORT_COL_총건수).Text, "N"))

			' If the label at column 0 is not 총건수, the sheet uses the other layout. Every column
			' offset shifts left by one (i_cnt = -1), and the count comes from scanning column 0
			' down to the first blank cell. For example, three filled rows from IMPORT_ROW_계산서
			' give v_총건수 = 3.
			If cls공통.checknull(spc.Cells(IMPORT_ROW_총건수, 0).Text, "S").Replace(" ", "") <> "총건수" Then
				i_mon = -2
				i_cnt = -1

				v_page = 0
				For v_page = IMPORT_ROW_계산서 To 50000
					If Trim(spc.Cells(v_page, i_cnt + 1).Text) = "" Then Exit For
				Next
				v_총건수 = v_page - IMPORT_ROW_계산서
				checkNew = False
			End If

			i_role = 0
			' Walks the invoice rows from last to first and stops once the index reaches past the
			' sheet's row count.
			For v_page = IMPORT_ROW_계산서 + v_총건수 - 1 To IMPORT_ROW_계산서 Step -1
				If v_page >= spc.RowCount Then Exit For

				' checkNew stays True only when the 총건수 label was found, so that layout is
				' rejected on the first row.
				If checkNew Then
					MsgBox("엑셀파일이 이전 포맷입니다. e세로에서 엑셀파일을 다시 가져오세요.", MsgBoxStyle.Critical)
					GoTo SubExit
				End If

				' A blank date cell ends the whole import rather than skipping the row.
				If Trim(spc.Cells(v_page, i_cnt + 1).Text) = "" Then
					GoTo SubExit
				End If

				' mc_ist2 refers to the same object as mc_ist, so the later mc_ist reads in the
				' item section see this row's header values; initAll clears what the previous row
				' left.
				Dim mc_ist2 As cls계산서발행대장 = mc_ist

				mc_ist2.initAll()

				'계산서발행대장 작성--------------------------------

				'작성일자
				s_date = spreadImport.Sheets(0).Cells(v_page, i_cnt + 1).Text
				' Hyphens are removed and exactly eight characters must remain, so a yyyy-MM-dd
				' cell becomes yyyyMMdd.
				If InStr(s_date, "-") > 0 Then s_date = s_date.Replace("-", "")
				If s_date = "" Or s_date.Length <> 8 Then
					MsgBox("잘못된 작성일자 입니다. [" & s_date & "]", MsgBoxStyle.Exclamation)
					GoTo SubExit
				End If
				mc_ist2.등록일자 = cls공통.getStr2DateTime(s_date)
				mc_ist2.등록번호 = 0

				'승인번호
				mc_ist2.국세청승인번호_NTS_ISSUEID = spreadImport.Sheets(0).Cells(v_page, i_cnt + 2).Text

				'자료종류(전자세금계산서유형)
				mc_ist2.자료종류 = "2"

				' Year, month and day strings are kept for the re-parse of 등록일자 before the write
				' and for each item's 월일.
				s_date2 = Mid(cls공통.getStrDate2(mc_ist2.등록일자, False), 1, 4) : s_date3 = Mid(cls공통.getStrDate2(mc_ist2.등록일자, False), 5, 2) : s_date4 = Mid(cls공통.getStrDate2(mc_ist2.등록일자, False), 7, 2)

				'계산서종류 '거래구분(1-매출, 2-매입)
				s_date = Trim(spreadImport.Sheets(0).Cells(v_page, i_cnt + 10).Text) : If InStr(s_date, "-") > 0 Then s_date = s_date.Replace("-", "")
				' When the column-10 number equals the company's own number (both without
				' hyphens), the invoice is stored as 계산서종류 5 / 거래구분 2; any other number gives 2 /
				' 1.
				If s_date = g_작업환경.회사정보.사업자번호.Replace("-", "") Then
					mc_ist2.계산서종류 = "5" : mc_ist2.거래구분 = "2"
				Else
					mc_ist2.계산서종류 = "2" : mc_ist2.거래구분 = "1"
				End If

				mc_ist2.과세구분 = "T" : mc_ist2.재발행여부 = "N"
				mc_ist2.재발행사유 = ""


				mb.세금계산서분류 = ""
				s_date = Trim(spreadImport.Sheets(0).Cells(v_page, i_cnt + 17).Text)
				' Only these four labels are accepted; the two revised kinds also set 재발행여부 to Y,
				' and any other text stops the import.
				Select Case s_date
					Case "세금계산서" : mb.세금계산서분류 = "01"
					Case "수정세금계산서" : mb.세금계산서분류 = "02" : mc_ist2.재발행여부 = "Y"
					Case "계산서" : mb.세금계산서분류 = "03"
					Case "수정계산서" : mb.세금계산서분류 = "04" : mc_ist2.재발행여부 = "Y"
					Case Else
						MsgBox("세금계산서분류 값이 잘못되었습니다. [" & s_date & "], 승인번호 [" & mc_ist2.국세청승인번호_NTS_ISSUEID & "]", MsgBoxStyle.Critical)
						GoTo SubExit
				End Select

				'세금계산서종류(일반, 영세율, 수입, 위수탁, 중개)
				s_str = spreadImport.Sheets(0).Cells(v_page, i_cnt + 18).Text
				' Each kind and its (수정) variant map to the same codes. 영세율 also switches the
				' header's 과세구분 to Z, and 중개 leaves 세금계산서구분 empty with EBillKind 2.
				If s_str = "일반" OrElse s_str = "일반(수정)" Then
					mb.과세구분_Customs = "T" : mb.세금계산서구분 = "01" : mb.세금계산서종류_EBillKind = 1
				ElseIf s_str = "영세율" OrElse s_str = "영세율(수정)" Then
					mc_ist2.과세구분 = "Z" : mb.과세구분_Customs = "Z" : mb.세금계산서구분 = "02" : mb.세금계산서종류_EBillKind = 1
				ElseIf s_str = "수입" OrElse s_str = "수입(수정)" Then
					mb.세금계산서구분 = "04" : mb.세금계산서종류_EBillKind = 1
				ElseIf s_str = "위수탁" OrElse s_str = "위수탁(수정)" Then
					mb.세금계산서구분 = "03" : mb.세금계산서종류_EBillKind = 3
				ElseIf s_str = "중개" OrElse s_str = "중개(수정)" Then
					mb.세금계산서구분 = "" : mb.세금계산서종류_EBillKind = 2
				Else
					MsgBox("세금계산서종류 값이 잘못되었습니다. 승인번호 [" & mc_ist2.국세청승인번호_NTS_ISSUEID & "]", MsgBoxStyle.Critical)
					GoTo SubExit
				End If
				mc_ist2.세금계산서종류 = CStr(mb.세금계산서종류_EBillKind)

				mc_ist2.사업자구분 = "01"



				' For 거래구분 1 the counterparty comes from columns 10, 12, 13 and 23, otherwise from
				' 5, 7, 8 and 22. Its hyphen-free business number also becomes the customer code.
				If mc_ist2.거래구분 = "1" Then
					'거래처코드 (공급자)
					s_date = spreadImport.Sheets(0).Cells(v_page, i_cnt + 10).Text
					If InStr(s_date, "-") > 0 Then s_date = s_date.Replace("-", "")
					mc_ist2.거래처코드 = s_date

					'사업자번호
					mc_ist2.사업자번호 = s_date

					'상호
					mc_ist2.상호 = Trim(spreadImport.Sheets(0).Cells(v_page, i_cnt + 12).Text).Replace(" ", "")

					'대표자성명
					mc_ist2.대표자성명 = spreadImport.Sheets(0).Cells(v_page, i_cnt + 13).Text

					'사업장주소
					mc_ist2.사업장주소 = ""

					'업태
					mc_ist2.업태 = ""

					'종목
					mc_ist2.종목 = ""

					'담당자이메일
					mc_ist2.담당자이메일 = DatabaseManager.EStr(spreadImport.Sheets(0).Cells(v_page, i_cnt + 23).Text, 40)
				Else
					'거래처코드 (공급받는자)
					s_date = spreadImport.Sheets(0).Cells(v_page, i_cnt + 5).Text
					If InStr(s_date, "-") > 0 Then s_date = s_date.Replace("-", "")
					mc_ist2.거래처코드 = s_date

					'사업자번호
					mc_ist2.사업자번호 = s_date

					'상호
					mc_ist2.상호 = Trim(spreadImport.Sheets(0).Cells(v_page, i_cnt + 7).Text).Replace(" ", "")

					'대표자성명
					mc_ist2.대표자성명 = Trim(spreadImport.Sheets(0).Cells(v_page, i_cnt + 8).Text).Replace(" ", "")

					'사업장주소
					mc_ist2.사업장주소 = ""

					'업태
					mc_ist2.업태 = ""

					'종목
					mc_ist2.종목 = ""

					'담당자이메일
					mc_ist2.담당자이메일 = DatabaseManager.EStr(spreadImport.Sheets(0).Cells(v_page, i_cnt + 22).Text, 40)
				End If

				' The number must be exactly 10 characters before formatting, e.g. 1234567890
				' becomes 123-45-67890 below.
				If mc_ist2.사업자번호 = "" Or Len(mc_ist2.사업자번호) <> 10 Then
					MsgBox("잘못된 사업자번호입니다. [" & mc_ist2.사업자번호 & "]", MsgBoxStyle.Critical)
					GoTo SubExit
				End If
				If mc_ist2.상호 = "" Then
					MsgBox("잘못된 상호입니다. [" & mc_ist2.상호 & "]", MsgBoxStyle.Critical)
					GoTo SubExit
				End If
				If mc_ist2.대표자성명 = "" Then
					MsgBox("잘못된 대표자성명입니다. [" & mc_ist2.대표자성명 & "]", MsgBoxStyle.Critical)
					GoTo SubExit
				End If
				mc_ist2.사업자번호 = Mid(mc_ist2.사업자번호, 1, 3) & "-" & Mid(mc_ist2.사업자번호, 4, 2) & "-" & Mid(mc_ist2.사업자번호, 6, 5)

				mc_Spc.initAll()
				' A customer is added only when exist사업자번호 finds no match for the formatted number
				' and name; a failed insert is reported as a duplicate code and stops the import.
				If mc_Spc.exist사업자번호(mc_ist2.사업자번호, mc_ist2.상호) = False Then
					mc_Spc.거래처코드 = mc_ist2.거래처코드 : mc_Spc.사업자번호 = mc_ist2.사업자번호 : mc_Spc.상호 = mc_ist2.상호
					mc_Spc.거래처명 = mc_ist2.상호
					mc_Spc.대표자명 = mc_ist2.대표자성명
					mc_Spc.사업장주소 = mc_ist2.사업장주소 : mc_Spc.주소 = mc_ist2.사업장주소
					mc_Spc.업태 = mc_ist2.업태 : mc_Spc.업종 = mc_ist2.종목
					mc_Spc.담당자전자우편 = mc_ist2.담당자이메일 : mc_Spc.전자우편 = mc_ist2.담당자이메일

					If mc_Spc.write거래처마스터레코드(mc_Spc, DatabaseManager.cls기록종류.추가, True) = False Then
						MsgBox("거래처코드 중복됨: 사업자번호=" & mc_ist2.사업자번호 & ",상호=" & mc_ist2.상호 & ", 거래처코드=" & mc_ist2.거래처코드 & vbCrLf & _
									"사업자번호가 같은지 확인해 보세요.", MsgBoxStyle.Information)
						GoTo SubExit
					End If
				End If

				' The header takes whatever customer code mc_Spc holds after the lookup or insert.
				mc_ist2.거래처코드 = mc_Spc.거래처코드

				mc_ist2.담당부서명 = ""
				mc_ist2.담당자명 = ""
				mc_ist2.담당자전화번호 = ""
				mc_ist2.담당자SMS = ""

				'합계금액
				mc_ist2.합계금액 = CDbl(cls공통.checknull(spreadImport.Sheets(0).Cells(v_page, i_cnt + 14).Text, "D"))
				'합계공급가액
				mc_ist2.합계공급가액 = CDbl(cls공통.checknull(spreadImport.Sheets(0).Cells(v_page, i_cnt + 15).Text, "D"))
				'합계세액
				mc_ist2.합계세액 = CDbl(cls공통.checknull(spreadImport.Sheets(0).Cells(v_page, i_cnt + 16).Text, "D"))

				'비고
				mc_ist2.비고 = spreadImport.Sheets(0).Cells(v_page, i_cnt + 20).Text
				'메모
				mc_ist2.메모 = spreadImport.Sheets(0).Cells(v_page, i_cnt + 20).Text

				mc_ist2.현금 = 0 : mc_ist2.수표 = 0 : mc_ist2.어음 = 0 : mc_ist2.외상미수금 = 0

				' 영수 books the whole total as cash, and anything else as receivable; for a total
				' of 110000, 현금 or 외상미수금 gets 110000 and the other stays 0.
				s_str = spreadImport.Sheets(0).Cells(v_page, i_cnt + 21).Text
				If s_str = "영수" Then
					mc_ist2.영수여부 = "Y" : mc_ist2.현금 = mc_ist2.합계금액
				Else
					mc_ist2.영수여부 = "N" : mc_ist2.외상미수금 = mc_ist2.합계금액
				End If
				mc_ist2.책번호_권 = 0
				mc_ist2.책번호_호 = 0

				' The serial number series follows 계산서종류: 2 for 거래구분 1, 5 otherwise.
				If mc_ist2.거래구분 = "1" Then
					cls계산서발행대장.get신규일련번호(ScreenId, mc_ist2.일련번호, "2")
				Else
					cls계산서발행대장.get신규일련번호(ScreenId, mc_ist2.일련번호, "5")
				End If

				mc_ist2.발행여부 = "Y"
				s_date = spreadImport.Sheets(0).Cells(v_page, i_cnt + 3).Text
				If InStr(s_date, "-") > 0 Then s_date = s_date.Replace("-", "")
				mc_ist2.발행일자 = cls공통.getStr2DateTime(s_date) : mc_ist2.발행자 = g_작업환경.작업자아이디

				mc_ist2.등록시간 = Now
				mc_ist2.등록자 = g_작업환경.작업자아이디
				mc_ist2.폐기여부 = "N"

				' A transaction covers one invoice; b_trans tells SubExit whether a rollback is
				' still owed.
				DatabaseManager.beginTrans()
				b_trans = True

				mc_ist2.등록일자 = Date.Parse(s_date2 & "-" & s_date3 & "-" & s_date4)
				mc_ist2.등록번호 = 0

				s_sangho = cls공통.checknull(g_작업환경.회사정보.사업자번호, "S").Replace("-", "")
				infName = g_작업환경.트러스빌_UserID : infPass = g_작업환경.트러스빌_UserPassword
				' The approval number doubles as the publish code, which is the key for the
				' duplicate check below.
				mc_ist2.발행코드_PubCode = mc_ist2.국세청승인번호_NTS_ISSUEID

				' Invoices whose publish code is already recorded are left unwritten, so importing
				' the same file again adds nothing.
				If mc_ist2.exist레코드BY발행코드() = False Then
					b_mocode = mc_ist2.write레코드(ScreenId, DatabaseManager.cls기록종류.추가)
					If b_mocode = False Then GoTo SubExit

					'품목리스트
					md_ist.등록일자 = mc_ist.등록일자
					md_ist.등록번호 = mc_ist.등록번호

					If mb.세금계산서구분 <> "04" Then
						' Finds the first item row on the second sheet whose column 0 holds this
						' approval number. 수입 invoices (04) skip the search because they have no
						' item rows.
						For v_품목_건수 = 0 To spreadImport.Sheets(1).RowCount - 1
							If Trim(spreadImport.Sheets(1).Cells(v_품목_건수, 0).Text) = mc_ist.국세청승인번호_NTS_ISSUEID Then Exit For
						Next

						If v_품목_건수 >= spreadImport.Sheets(1).RowCount Then
							MsgBox("세금계산서의 해당 품목을 찾지 못했습니다. 승인번호 [" & mc_ist.국세청승인번호_NTS_ISSUEID & "]", MsgBoxStyle.Critical)
							GoTo SubExit
						End If
					End If

					' Takes up to four consecutive item rows whose approval number matches and
					' whose column 1 equals the expected order. For example, rows numbered 1 and 2
					' followed by another invoice's row write two items.
					For v_품목순서 = 1 To 4
						If mb.세금계산서구분 <> "04" AndAlso _
								(v_품목_건수 >= spreadImport.Sheets(1).RowCount OrElse _
								Trim(spreadImport.Sheets(1).Cells(v_품목_건수, 0).Text) <> mc_ist.국세청승인번호_NTS_ISSUEID OrElse _
								Trim(spreadImport.Sheets(1).Cells(v_품목_건수, 1).Text) <> CStr(v_품목순서)) Then
							Exit For
						End If

						md_ist.품목순서 = v_품목순서
						md_ist.월일 = s_date3 & s_date4

						If mb.세금계산서구분 <> "04" Then
							md_ist.품목명 = spreadImport.Sheets(1).Cells(v_품목_건수, 5).Text
							md_ist.규격 = spreadImport.Sheets(1).Cells(v_품목_건수, 6).Text
							md_ist.수량 = CDbl(cls공통.checknull(spreadImport.Sheets(1).Cells(v_품목_건수, 7).Text, "D"))
							md_ist.단가 = CDbl(cls공통.checknull(spreadImport.Sheets(1).Cells(v_품목_건수, 8).Text, "D"))
							md_ist.공급가액 = CDbl(cls공통.checknull(spreadImport.Sheets(1).Cells(v_품목_건수, 9).Text, "D"))
							md_ist.세액 = CDbl(cls공통.checknull(spreadImport.Sheets(1).Cells(v_품목_건수, 10).Text, "D"))
							md_ist.비고 = spreadImport.Sheets(1).Cells(v_품목_건수, 11).Text
						Else
							' 수입 invoices get one item named 수입 with quantity 1 and the header
							' totals, and the loop ends after that pass.
							md_ist.품목명 = "수입" : md_ist.규격 = "" : md_ist.수량 = 1
							md_ist.단가 = mc_ist.합계공급가액 : md_ist.공급가액 = mc_ist.합계공급가액 : md_ist.세액 = mc_ist.합계세액
							md_ist.비고 = ""
						End If

						md_ist.등록시간 = mc_ist.등록시간
						md_ist.등록자 = mc_ist.등록자

						' An item with a blank name is not written, but the row pointer still
						' moves on.
						If md_ist.품목명 <> "" Then
							b_mocode = md_ist.write레코드(ScreenId, DatabaseManager.cls기록종류.추가)
							If b_mocode = False Then GoTo SubExit
						End If

						If mb.세금계산서구분 = "04" Then Exit For

						v_품목_건수 = v_품목_건수 + 1
					Next
				End If

				' Each invoice is committed on its own, including one skipped by the duplicate
				' check.
				If b_trans Then DatabaseManager.commitTrans()

				b_trans = False
				mc_ist2 = Nothing
			Next

			If b_trans Then
				DatabaseManager.rollbackTrans()
				b_trans = False
			End If

			spc = Nothing
		Catch ex As Exception
			' After the error message, control falls through to SubExit, which rolls back the
			' invoice in progress.
			Me.Cursor = Cursors.Default
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
		End Try

SubExit:
		If b_trans = True Then DatabaseManager.rollbackTrans() : b_trans = False
		Me.Cursor = Cursors.Default
	End Sub

	Private Sub btn가져오기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn가져오기.Click
		If Me.m_bDoEvents = False Then Exit Sub
		process계산서가져오기()
	End Sub
#Region " 전자세금계산서 명령 "

	''' <summary>
	''' 선택한 계산서(m_cls계산서발행대장)의 전자세금계산서에 str명령을 보낸다: NTS_SND(국세청 전송)는 NTSSend로,
	''' TRANS_PC(발행취소)와 TRANS_PCS(공급자 발행취소 요청)는 ProcessEbill로. 보낸 뒤 상태를 다시 받아
	''' 세금계산서원장의 발급상태, 문서상태, 국세청승인번호와 상태 이력을 갱신한다.
	''' 로그인이나 명령이 실패하면 알리고 False; 상태 수신의 실패는 알리기만 하고 True이다.
	''' </summary>
	Private Function send계산서명령(ByVal str명령 As String) As Boolean
		Dim oEB As New EB_CONNECTORLib.EB_Connector
		Dim nErr As Integer = 0
		Dim strMsg As String = ""
		Dim strID As String = g_작업환경.트러스빌_UserID
		Dim str발행코드 As String = m_cls계산서발행대장.발행코드_PubCode

		' Every EB_Connector call here reports success as nErr = 1; any other value is treated as
		' failure.
		oEB.EBSetServer(g_작업환경.트러스빌_서버IP, g_작업환경.트러스빌_서버_전송_PORT)
		oEB.V3EBInit(strID, g_작업환경.트러스빌_UserPassword, 1, 1, nErr, strMsg)
		If nErr <> 1 Then
			MsgBox("트러스빌 서버에 로그인 실패: 오류코드=" & nErr & ", 오류메시지=" & strMsg, MsgBoxStyle.Exclamation)
			Return False
		End If

		' The request XML is built by concatenation, with the user id and publish code inserted as
		' they stand.
		Dim strXml As String = "<?xml version=""1.0"" encoding=""euc-kr""?><ebconnector_rule><info userid=""" & strID & """/>"
		If str명령 = "NTS_SND" Then
			strXml &= "<nts><data pubcode=""" & str발행코드 & """/></nts></ebconnector_rule>"
			oEB.NTSSend(strXml, str명령, nErr, strMsg)
		Else
			' TRANS_PC and TRANS_PCS both send the same fixed cancellation reason.
			strXml &= "<trans><data pubcode=""" & str발행코드 & """ reason=""기재사항의 착오.정정""/></trans></ebconnector_rule>"
			oEB.ProcessEbill(strXml, str명령, nErr, strMsg)
		End If
		If nErr <> 1 Then
			MsgBox("계산서 처리 중 오류가 발생되었습니다." & vbCrLf & "오류코드=" & nErr & vbCrLf & "오류메시지:" & strMsg, MsgBoxStyle.Critical)
			Return False
		End If

		strXml = "<?xml version=""1.0"" encoding=""euc-kr""?><ebconnector_rule><info userid=""" & strID & """/>" & _
			"<condition><pubcode docspec=""02""><data>" & str발행코드 & "</data></pubcode></condition></ebconnector_rule>"
		Dim nSize As Integer = 0
		' The status response comes back in strMsg, which is then parsed by xml_getEbillStatus.
		oEB.GetEbillStatus(strXml, "SER_S", nSize, nErr, strMsg)
		If nErr <> 1 Then
			MsgBox("계산서 상태 수신 실패: 오류코드=" & nErr & ", 오류메시지=" & strMsg, MsgBoxStyle.Exclamation)
			Return True
		End If

		Dim s발행코드 As String = "", s문서종류 As String = "", s발급상태 As String = "", s발행구분 As String = ""
		Dim s문서상태 As String = "", s취소사유 As String = "", s전송여부 As String = "", s승인번호 As String = ""
		With m_cls계산서발행대장
			If .xml_getEbillStatus(strMsg, s발행코드, s문서종류, s발급상태, s발행구분, s문서상태, s취소사유, s전송여부, s승인번호) Then
				' 원장's 발급상태 changes only when a non-empty value was received; the approval number
				' and history are updated whenever parsing succeeds.
				If s발급상태 <> "" Then
					Dim 원장 As New cls세금계산서원장(ScreenId)
					원장.발행코드_PubCode = str발행코드
					원장.update발급상태(s발급상태)
				End If
				.update국세청승인번호(ScreenId, s승인번호, s문서상태, s취소사유, s전송여부)
				' Keeps the in-memory record in line with the approval number just stored.
				.국세청승인번호_NTS_ISSUEID = s승인번호
				.update상태수신Hist(ScreenId, s문서상태, s취소사유, s전송여부, s승인번호)
			End If
		End With
		' Releases the status response held in strMsg after it has been parsed.
		oEB.EBMemFree(strMsg)
		Return True
	End Function

	''' <summary>
	''' 재발행 전에 선택한 계산서의 전자 발행을 취소한다: 수신자가 승인한 계산서(문서상태 50)는 공급자
	''' 발행취소 요청(TRANS_PCS), 그 밖의 계산서는 발행취소(TRANS_PC). 이미 발행취소 요청된 계산서(66)는
	''' 알리고 그친다. 전자세금계산서를 쓰지 않거나 발행코드가 없으면 False.
	''' </summary>
	Private Function process계산서발행취소() As Boolean
		If Not g_작업환경.세금계산서_bEB사용여부 Then Return False
		If m_cls계산서발행대장.발행코드_PubCode = "" Then
			MsgBox("발행코드가 없으므로 계산서 처리작업을 실행할 수 없습니다.", MsgBoxStyle.Information)
			Return False
		End If
		Try
			Dim 원장 As New cls세금계산서원장(ScreenId)
			원장.발행코드_PubCode = m_cls계산서발행대장.발행코드_PubCode
			원장.read문서상태()

			' Any document status other than 50 or 66 gets a plain issue cancellation.
			Dim str명령 As String = "TRANS_PC"
			Select Case 원장.문서상태_Status
				Case "50"
					str명령 = "TRANS_PCS"
				Case "66"
					MsgBox("이미 공급자 발행취소 요청된 계산서입니다." & vbCrLf & "계산서 상태가 [수신자반송] 될 때까지 기다려 주시기 바랍니다.", MsgBoxStyle.Information)
					Return False
			End Select
			Return send계산서명령(str명령)
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
			Return False
		End Try
	End Function

	''' <summary>
	''' 목록에서 선택한 전자세금계산서를 국세청에 전송하고(str명령은 NTS_SND), 받은 상태로 목록을 다시 읽는다.
	''' </summary>
	Private Sub process국세청전송처리(ByVal str명령 As String)
		Try
			With spread세금계산서.ActiveSheet
				If .RowCount <= 0 Then Exit Sub
				' Loads the active row into m_cls계산서발행대장 before the checks below read its publish
				' code.
				getRowValueSpread(.ActiveRowIndex)
			End With
			If Not g_작업환경.세금계산서_bEB사용여부 Then
				MsgBox("전자세금계산서를 사용하지 않는 환경입니다.", MsgBoxStyle.Information)
				Exit Sub
			End If
			If m_cls계산서발행대장.발행코드_PubCode = "" Then
				MsgBox("국세청에 전송할 수 없는 세금계산서입니다.", MsgBoxStyle.Exclamation)
				Exit Sub
			End If
			' The refresh also runs when only the status receipt failed, since send계산서명령 still
			' returns True in that case.
			If send계산서명령(str명령) Then
				MsgBox("국세청 전송요청이 완료되었습니다.", MsgBoxStyle.Information)
				process새로고치기()
			End If
		Catch ex As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
		End Try
	End Sub

#End Region
End Class
