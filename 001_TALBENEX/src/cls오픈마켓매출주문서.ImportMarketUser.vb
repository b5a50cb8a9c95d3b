' Imports an open-market order sheet into order, order-line and product records. The sheet is an
' HTML export that the spread control opens as Excel. After the column layout is checked, one
' transaction covers every row. A row with an order number fills this class's order header fields
' and writes the header, and each row with a product name writes lines for the current order. Rows
' without an order number attach to the last order seen, and fee and discount lines are written
' once per order, right after its first row. Any failure rolls the transaction back, and every
' exit path restores the cursor and hides the status dialog.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.Odbc

Partial Public Class cls오픈마켓매출주문서


	'지역변수 선언

	Function importHTML_오픈마켓사용자(ByRef dlgStat As System.Windows.Forms.Form, ByRef sb As System.Windows.Forms.StatusBar, ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal strExcelFile As String, ByVal b매출일자사용 As Boolean, ByVal dt매출일자 As Date, Optional ByVal b기존자료갱신 As Boolean = False, Optional ByVal b부가세포함단가 As Boolean = True, Optional ByVal b운반비추가 As Boolean = True, Optional ByVal d운반비단가 As Double = 2500, Optional ByVal b사용적립금추가 As Boolean = False, Optional ByVal b사용이머니추가 As Boolean = False, Optional ByVal b사용쿠폰추가 As Boolean = False, Optional ByVal b기타할인금액 As Boolean = False) As Boolean

		Dim odbcCmd As OdbcCommand
		Dim odbcDR As OdbcDataReader

		Dim b오픈 As Boolean
		Dim b트랜잭션 As Boolean

		Dim b운반비 As Boolean

		Dim i상품시작 As Integer

		Dim b은행계좌 As Boolean

		Dim clsMain As cls오픈마켓매출주문상품
		Dim cls상품 As cls오픈마켓상품정보
		Dim cls은행 As cls오픈마켓은행계좌
		Dim cls카드 As cls오픈마켓신용카드

		Dim i_row As Integer

		'엑셀 항목 변수선언
		Dim strDate As String '거래일자
		Dim str거래일자 As String '거래일자
		Dim strID As String '거래처명 
		Dim strItemPID As String '상품번호PID 
		Dim strItemName As String '상품명 

		Dim b할인금액포함 As Boolean
		Dim str오픈마켓결재번호 As String

		Dim d부가세 As Double
		Dim d부가세계산율 As Double

		Dim strBank As String
		Dim strDeposit As String

		Dim strCheck As String

		Dim b매입세금계산 As Boolean


		clsMain = New cls오픈마켓매출주문상품(scrid)
		cls상품 = New cls오픈마켓상품정보(scrid)
		cls은행 = New cls오픈마켓은행계좌(scrid)
		cls카드 = New cls오픈마켓신용카드(scrid)

		str오픈마켓결재번호 = ""

		b매입세금계산 = False

		b할인금액포함 = False


		strCheck = ""
		i상품시작 = 0

		' The work-environment VAT rate is a percentage: a rate of 10 gives a divisor of 1.1 here
		' and a multiplier of 0.1 on the next line.
		d부가세계산율 = (Common.g_작업환경.d부가세율 + 100) / 100
		d부가세 = Common.g_작업환경.d부가세율 / 100

		strID = ""

		str거래일자 = ""
		strItemName = ""

		strItemPID = ""


		Try

			b오픈 = spread.OpenExcel(strExcelFile)

			If b오픈 = False Then
				MsgBox("엑셀파일 [" & strExcelFile & "]을(를) 여는데 실패하였습니다.", MsgBoxStyle.Critical)
				GoTo Report_Exit
			End If

			spread.Cursor = System.Windows.Forms.Cursors.WaitCursor
			System.Windows.Forms.Application.DoEvents()


			Dim b포맷First As Boolean

			' The row after the one left in i상품시작 is the first data row, hence the increment that
			' follows.
			b포맷First = checkFormat_오픈마켓사용자(spread, i상품시작)

			i상품시작 = i상품시작 + 1

			Dim i_rowcount As Integer

			i_rowcount = spread.ActiveSheet.RowCount
			If i_rowcount <= 0 Then
				b오픈 = False
				MsgBox("엑셀파일에 자료가 없습니다.", MsgBoxStyle.Information)
				GoTo Report_Exit
			End If

			b은행계좌 = True


			If b포맷First <> True Then
				b오픈 = False
				MsgBox("이 자료는 잘못된 자료입니다." & vbNewLine & vbNewLine & "엑셀파일의 열 명칭이 맞는지 확인한 후 이 작업을 계속하여 주십시오.", MsgBoxStyle.Exclamation)
				GoTo Report_Exit
			End If

			' The transaction starts only after the file, row-count and format checks, so those
			' early exits have nothing to roll back.
			DatabaseManager.beginTrans()
			b트랜잭션 = True

			DatabaseManager.setodbcCmd(odbcCmd, odbcDR)

			cls상품.오픈마켓번호 = 오픈마켓번호

			' Called once per import, inside the transaction and before any row is read.
			cls상품.append운반비()

			cls상품.append적립금()
			cls상품.append이머니()
			cls상품.append할인쿠폰()
			cls상품.append기타할인금()


			b운반비 = True


			' Clearing the order number means rows that come before the first numbered row are not
			' attached to any order, since lines are written only while 주문번호 is non-empty.
			initData()
			주문번호 = ""


			For i_row = i상품시작 To i_rowcount - 1
				승인여부 = "N"
				취소여부 = "N"
				주문일자 = Date.Parse("0001-01-01")
				결제일자 = Date.Parse("0001-01-01")
				배송일자 = Date.Parse("0001-01-01")

				' HTML exports leave &nbsp; in empty cells. Stripping it lets an empty cell
				' compare equal to "".
				strID = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.거래처명), "S").Replace("&nbsp;", "")


				' A column index of -1 means that column is absent from this sheet layout; the
				' customer, order-number and date columns are read without that check.
				str오픈마켓결재번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.주문번호), "S").Replace("&nbsp;", "")


				str거래일자 = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.거래일자), "S").Replace("&nbsp;", "")


				'상품 Sheet 이냐 마냐
				strItemName = ""
				strItemPID = ""

				If EXCEL_COL_LIST_오픈마켓사용자.상품명 <> -1 Then _
					strItemName = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.상품명), "S").Replace("&nbsp;", "")
				If EXCEL_COL_LIST_오픈마켓사용자.상품번호 <> -1 Then _
					strItemPID = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.상품번호), "S").Replace("&nbsp;", "")

				' The first row with no customer, order number or product name ends the import;
				' any rows below it are ignored.
				If (strID = "") And (str오픈마켓결재번호 = "") And (strItemName = "") Then
					Exit For
				End If


				' Only rows carrying an order number rebuild the header fields; other rows keep
				' the previous order's header values.
				If str오픈마켓결재번호 <> "" Then
					주문자아이디 = strID
					주문번호 = str오픈마켓결재번호

					strDate = ""
					배송상태 = ""

					strDate = "0001-01-01"

					If EXCEL_COL_LIST_오픈마켓사용자.거래일자 <> -1 Then
						strDate = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.거래일자), "S").Replace("&nbsp;", "")
						strDate = strDate.Replace("/", "-")

						' An eight-or-more-character value with no dash or dot at position five is
						' treated as yyyyMMdd and rewritten as yyyy-MM-dd. Values containing a dot
						' are left unchanged.
						If (Trim(strDate) <> "") And (Mid(strDate, 5, 1) <> "-") And (Len(strDate) >= 8) And (InStr(strDate, ".") = 0) Then
							strDate = Mid(strDate, 1, 4) + "-" + Mid(strDate, 5, 2) + "-" + Mid(strDate, 7, 2)
						End If

					End If

					' An empty or all-zero year falls back to the year-1 sentinel that the status
					' logic below reads as no date.
					If (strDate = "") Or (Mid(strDate, 1, 4) = "0000") Then
						strDate = "0001-01-01"
					End If


					' A value still without a dash is taken as an OLE Automation date serial, as
					' Excel stores dates.
					If InStr(strDate, "-") <> 0 Then
						배송일자 = Date.Parse(strDate)
					Else
						배송일자 = Date.FromOADate(strDate)
					End If

					배송회사 = ""
					송장번호 = ""


					' The payment date is parsed from the same column as the delivery date. The
					' two are therefore equal unless b매출일자사용 overrides the payment date.
					If EXCEL_COL_LIST_오픈마켓사용자.거래일자 <> -1 Then

						strDate = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.거래일자), "S").Replace("&nbsp;", "")
						strDate = strDate.Replace("/", "-")

						If (Trim(strDate) <> "") And (Mid(strDate, 5, 1) <> "-") And (Len(strDate) >= 8) And (InStr(strDate, ".") = 0) Then
							strDate = Mid(strDate, 1, 4) + "-" + Mid(strDate, 5, 2) + "-" + Mid(strDate, 7, 2)
						End If

						If (strDate = "") Or (Mid(strDate, 1, 4) = "0000") Then
							strDate = "0001-01-01"
						End If

						If InStr(strDate, "-") <> 0 Then
							결제일자 = Date.Parse(strDate)
						Else
							결제일자 = Date.FromOADate(strDate)
						End If

					End If


					If b매출일자사용 Then
						결제일자 = dt매출일자
					End If

					주문일자 = 결제일자

					If EXCEL_COL_LIST_오픈마켓사용자.금액 <> -1 Then

						strDate = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.금액), "S").Replace("&nbsp;", "")

						주문금액 = cls공통.checknull(strDate, "D")
					End If


					서비스이용료 = 0 '서비스이용료 -- [currency](8)  
					후불광고비 = 0 '후불광고비 -- [currency](8)


					If EXCEL_COL_LIST_오픈마켓사용자.매출금액 <> -1 Then

						strDate = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.매출금액), "S").Replace("&nbsp;", "")

						결제금액 = cls공통.checknull(strDate, "D")

					End If

					결제방법 = cls오픈마켓_결제방법.외상
					' Because 주문일자 was just copied from 결제일자, a real date yields 주문확인 with 입금확인,
					' and a missing date leaves both statuses empty.
					If 주문일자.Year <> 1 Then
						주문상태 = cls오픈마켓_주문상태.주문접수
					Else
						주문상태 = ""
					End If

					If 결제일자.Year <> 1 Then
						주문상태 = cls오픈마켓_주문상태.주문확인
						결제상태 = cls오픈마켓_결제상태.입금확인
					Else
						If 주문상태 <> "" Then
							결제상태 = cls오픈마켓_결제상태.입금대기
						Else
							결제상태 = ""
						End If
					End If

					If EXCEL_COL_LIST_오픈마켓사용자.주문자 <> -1 Then _
						주문자명 = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.주문자), "S").Replace("&nbsp;", "")

					If EXCEL_COL_LIST_오픈마켓사용자.수령자 <> -1 Then _
						수령인명 = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.수령자), "S").Replace("&nbsp;", "")

					If EXCEL_COL_LIST_오픈마켓사용자.전화번호 <> -1 Then _
						수령인전화번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.전화번호), "S").Replace("&nbsp;", "")

					If EXCEL_COL_LIST_오픈마켓사용자.휴대전화 <> -1 Then _
						수령인휴대폰 = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.휴대전화), "S").Replace("&nbsp;", "")

					If EXCEL_COL_LIST_오픈마켓사용자.주소 <> -1 Then _
						수령인주소 = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.주소), "S").Replace("&nbsp;", "")

					판매자메모 = "" '판매자메모
					' The sheet's 배송비 column, when present, replaces the default fee passed in.
					If EXCEL_COL_LIST_오픈마켓사용자.배송비 <> -1 Then

						strDate = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.배송비), "S").Replace("&nbsp;", "")

						배송비 = cls공통.checknull(strDate, "D")
						' The sheet value also replaces the fee parameter for every later order in
						' this import.
						d운반비단가 = 배송비

					End If


					' Since 배송일자 comes from the transaction-date column, any row with a real date
					' there is marked 배송완료.
					If 배송일자.Year <> 1 Then
						배송상태 = cls오픈마켓_배송상태.배송완료
					Else
						If (결제일자.Year <> 1) And (결제금액 <> 0) Then

							배송상태 = cls오픈마켓_배송상태.배송준비
						End If
					End If

					If EXCEL_COL_LIST_오픈마켓사용자.배송메모 <> -1 Then _
						배송메모 = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.배송메모), "S").Replace("&nbsp;", "")

				End If

				상품번호 = ""
				상품명 = ""
				수량 = 0
				단가 = 0
				공급가액 = 0
				세액 = 0
				합계금액 = 0


				If EXCEL_COL_LIST_오픈마켓사용자.상품번호 <> -1 Then _
					상품번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.상품번호), "S").Replace("&nbsp;", "")

				If EXCEL_COL_LIST_오픈마켓사용자.상품명 <> -1 Then _
					상품명 = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.상품명), "S").Replace("&nbsp;", "")

				If EXCEL_COL_LIST_오픈마켓사용자.수량 <> -1 Then

					strDate = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.수량), "S").Replace("&nbsp;", "")

					수량 = cls공통.checknull(strDate, "D")
				End If

				합계금액 = 결제금액
				' A row without an order number is another line of the order: its amount is its own
				' 매출금액 cell, not the order's.
				If (str오픈마켓결재번호 = "") And (EXCEL_COL_LIST_오픈마켓사용자.매출금액 <> -1) Then
					strDate = cls공통.checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_오픈마켓사용자.매출금액), "S").Replace("&nbsp;", "")
					합계금액 = cls공통.checknull(strDate, "D")
				End If

				' A zero quantity leaves the unit price at 0 instead of dividing by zero.
				If 수량 <> 0 Then 단가 = 합계금액 / 수량

				공급가액 = 합계금액
				세액 = 0
				' With a VAT-inclusive total of 11000 at 10%, supply is 11000/1.1 = 10000 and tax
				' is the 1000 remainder. Without VAT included, tax is 1100 on a supply of 11000,
				' and 합계금액 is left unchanged.
				If b부가세포함단가 Then
					공급가액 = CDbl(cls작업환경.format_internal(합계금액 / d부가세계산율))
					세액 = 합계금액 - 공급가액
				Else
					세액 = CDbl(cls작업환경.format_internal(공급가액 * d부가세))
				End If

				승인일자 = Date.Parse("0001-01-01")
				승인번호 = 0 ' -- [int](4)  
				전표일자 = Date.Parse("0001-01-01")
				전표번호 = 0 ' -- [int](4)  
				매입전표일자 = Date.Parse("0001-01-01")
				매입전표번호 = 0 ' -- [int](4) 


				sb.Panels(0).Text = "거래처명=" & strID & ", 주문번호=" & 주문번호 & ", 거래일자=" & str거래일자 & ", 상품명=" & 상품명
				sb.Refresh()

				System.Windows.Forms.Application.DoEvents()

				Dim b주문번호변경 As Boolean
				Dim b상품한계 As Boolean

				' b주문번호변경 stays True, so line writing below depends only on whether an order
				' number is current.
				b주문번호변경 = True
				b상품한계 = False


				b상품한계 = False

				If str오픈마켓결재번호 <> "" Then
					b상품한계 = True

				End If

				' The header and its reset run once per numbered row. b운반비 is re-armed here so the
				' fee and discount lines are written after this order's first row.
				If b상품한계 = True Then
					b운반비 = True

					If b운반비추가 = False Then
						b오픈 = clsMain.delete레코드(오픈마켓번호, 주문번호, "운반비", "운반비")
						If b오픈 = False Then GoTo Report_Exit
					End If

					' The order's existing lines are cleared before the header is written, so
					' re-importing an order does not stack lines on top of earlier ones.
					clsMain.delete레코드BY주문번호(오픈마켓번호, 주문번호)

					If b기존자료갱신 Then
						' Update mode is chosen when the caller asked to refresh existing data;
						' otherwise the header is added.
						b오픈 = write레코드(DatabaseManager.cls기록종류.갱신, True)
					Else
						b오픈 = write레코드(DatabaseManager.cls기록종류.추가, False)
					End If
					If b오픈 = False Then GoTo Report_Exit

					' The payment account text is split on a space into a bank or card name and a
					' number.
					If 결제카드계좌 <> "" Then
						strBank = cls공통.getSplitValue(결제카드계좌, " ", 0)
						strDeposit = cls공통.getSplitValue(결제카드계좌, " ", 1)
					End If

					Select Case 결제방법
						Case cls오픈마켓_결제방법.현금, cls오픈마켓_결제방법.외상

						Case Else
							cls은행.은행명 = strBank '은행명 -- [nchar](20)  
							cls은행.계좌번호 = strDeposit '계좌번호 -- [nchar](20)  
							b오픈 = cls은행.write레코드(DatabaseManager.cls기록종류.추가, False)


							If b오픈 = False Then GoTo Report_Exit

							cls카드.카드명 = strBank      '-- [nchar](20)  
							cls카드.카드번호 = strDeposit      '-- [nchar](20)  
							b오픈 = cls카드.write레코드(DatabaseManager.cls기록종류.추가, False)


							If b오픈 = False Then GoTo Report_Exit
					End Select
				End If


				If (b주문번호변경 And (주문번호 <> "")) Then
					If b포맷First = True And 상품명 <> "" Then
						Dim strItemArray() As String
						strItemArray = 상품명.Split("+"c)

						Dim cls주문상품 As cls오픈마켓매출주문상품
						' cls주문상품 is the same object as clsMain, so each initData call below also
						' resets clsMain.
						cls주문상품 = clsMain
						Dim k As Integer
						For k = 0 To UBound(strItemArray)
							cls주문상품.initData()

							cls주문상품.오픈마켓번호 = 오픈마켓번호
							cls주문상품.주문번호 = 주문번호
							cls주문상품.상품명 = cls공통.normStr(strItemArray(k))

							' A name like "A+B" becomes two lines. A carries the row's quantity,
							' price and amounts, while B is written with quantity 1 and zero
							' amounts.
							If k = 0 Then
								cls주문상품.상품번호 = 상품번호
								cls주문상품.수량 = 수량
								cls주문상품.단가 = 단가
								cls주문상품.합계금액 = 합계금액
								cls주문상품.공급가액 = 공급가액
								cls주문상품.세액 = 세액
							Else
								cls주문상품.상품번호 = ""
								cls주문상품.수량 = 1
								cls주문상품.단가 = 0
								cls주문상품.합계금액 = 0
								cls주문상품.공급가액 = 0
								cls주문상품.세액 = 0

							End If

							cls주문상품.부가세포함여부 = "N"
							If b부가세포함단가 = True Then cls주문상품.부가세포함여부 = "Y"
							If b기존자료갱신 = True Then
								b오픈 = cls주문상품.write레코드(DatabaseManager.cls기록종류.갱신, True)
							Else
								b오픈 = cls주문상품.write레코드(DatabaseManager.cls기록종류.추가, False)

							End If
							If b오픈 = False Then GoTo Report_Exit

							'상품코드 생성
							cls상품.오픈마켓번호 = 오픈마켓번호
							' A product record is written for each line. Its retail price is the
							' line's unit price, so pieces after the first get 0.
							cls상품.상품번호 = cls주문상품.상품번호
							cls상품.상품명 = cls주문상품.상품명

							cls상품.규격 = ""
							cls상품.단위 = ""

							cls상품.제조사 = ""
							cls상품.모델명 = ""

							cls상품.매입가격 = 0

							cls상품.매입부가세포함여부 = "N"
							If Common.g_작업환경.b부가세포함매입단가 = True Then cls상품.매입부가세포함여부 = "Y"

							cls상품.소매가격 = cls주문상품.단가
							cls상품.매출부가세포함여부 = cls주문상품.부가세포함여부


							b오픈 = cls상품.write레코드(DatabaseManager.cls기록종류.추가, False)

							If b오픈 = False Then GoTo Report_Exit

						Next
					End If

					' Cleared after the first use so the fee and discount lines are written once
					' per order, not once per row.
					If b운반비 Then
						b운반비 = False

						If b운반비추가 = True And d운반비단가 <> 0 Then

							strCheck = 배송방법

							Select Case strCheck
								Case cls오픈마켓_배송방법.선불
									With clsMain
										.initData()

										.오픈마켓번호 = 오픈마켓번호
										.주문번호 = 주문번호

										.상품번호 = "운반비"
										.상품명 = "운반비"
										.합계금액 = d운반비단가
										.단가 = d운반비단가

										If (.단가 <> 0) Then
											' The total and unit price are both the nonzero fee
											' here, so the quantity works out to 1.
											.수량 = cls작업환경.round_internal(.합계금액 / .단가)
										Else
											.수량 = 1
										End If

										.부가세포함여부 = "N"
										If b부가세포함단가 Then .부가세포함여부 = "Y"

										If (.부가세포함여부 = "Y") Then
											.공급가액 = cls작업환경.round_internal((.합계금액 / d부가세계산율))
										Else
											.공급가액 = .합계금액
										End If

										' Tax is the remainder of the total after the rounded
										' supply value, so supply plus tax always equals the
										' total.
										.세액 = .합계금액 - .공급가액

										If .수량 <> 0 Then
											b오픈 = .write레코드(DatabaseManager.cls기록종류.갱신, True)
											If b오픈 = False Then GoTo Report_Exit
										End If
									End With

							End Select

						End If


						If b사용적립금추가 And b포맷First And 사용적립금 <> 0 Then


							With clsMain
								.initData()

								.오픈마켓번호 = 오픈마켓번호
								.주문번호 = 주문번호

								.상품번호 = "적립금"
								.상품명 = "적립금"

								' Discount lines use a quantity of -1, so a used amount of 3000 is
								' stored as a -3000 line that reduces the order total.
								.수량 = -1
								.단가 = 사용적립금

								.공급가액 = .수량 * .단가
								.세액 = 0
								.합계금액 = .수량 * .단가
								.부가세포함여부 = "N"

								b오픈 = .write레코드(DatabaseManager.cls기록종류.갱신, True)
								If b오픈 = False Then GoTo Report_Exit
							End With

						End If


						If b사용이머니추가 And b포맷First And 사용이머니 <> 0 Then

							With clsMain
								.initData()

								.오픈마켓번호 = 오픈마켓번호
								.주문번호 = 주문번호

								.상품번호 = "이머니"
								.상품명 = "이머니"

								.수량 = -1
								.단가 = 사용이머니

								.공급가액 = .수량 * .단가
								.세액 = 0
								.합계금액 = .수량 * .단가
								.부가세포함여부 = "N"

								b오픈 = .write레코드(DatabaseManager.cls기록종류.갱신, True)
								If b오픈 = False Then GoTo Report_Exit
							End With

						End If


						If b사용쿠폰추가 And b포맷First And 사용쿠폰금액 <> 0 Then

							With clsMain
								.initData()

								.오픈마켓번호 = 오픈마켓번호
								.주문번호 = 주문번호

								.상품번호 = "할인쿠폰"
								.상품명 = "할인쿠폰"

								.수량 = -1
								.단가 = 사용쿠폰금액

								.공급가액 = .수량 * .단가
								.세액 = 0
								.합계금액 = .수량 * .단가
								.부가세포함여부 = "N"

								b오픈 = .write레코드(DatabaseManager.cls기록종류.갱신, True)
								If b오픈 = False Then GoTo Report_Exit
							End With

						End If

						If b기타할인금액 And b포맷First And 기타할인금액 <> 0 Then

							With clsMain
								.initData()

								.오픈마켓번호 = 오픈마켓번호
								.주문번호 = 주문번호

								.상품번호 = "기타할인금"
								.상품명 = "기타할인금"

								.수량 = -1
								.단가 = 기타할인금액

								.공급가액 = .수량 * .단가
								.세액 = 0
								.합계금액 = .수량 * .단가
								.부가세포함여부 = "N"

								b오픈 = .write레코드(DatabaseManager.cls기록종류.갱신, True)
								If b오픈 = False Then GoTo Report_Exit
							End With

						End If
					End If

				End If

				If b오픈 = False Then
					Exit For
				End If

			Next


			' A failed commit leaves b오픈 False with the transaction still open, which makes the
			' exit block roll it back.
			b오픈 = DatabaseManager.commitTrans()
			If b오픈 = False Then
				GoTo Report_Exit
			Else
				b트랜잭션 = False
			End If

			b오픈 = True


		Catch excp As Exception

			' On an exception the same cleanup runs here, because the rethrow below skips
			' Report_Exit.
			If b트랜잭션 Then
				DatabaseManager.rollbackTrans()
			End If

			b트랜잭션 = False

			DatabaseManager.resetodbcCmd(odbcCmd, odbcDR)

			spread.Cursor = System.Windows.Forms.Cursors.Default
			dlgStat.Visible = False
			' The caller receives a plain Exception whose message is the original exception's full
			' text.
			Throw New Exception(excp.ToString)

		End Try

Report_Exit:

		DatabaseManager.resetodbcCmd(odbcCmd, odbcDR)

		' Rollback happens only while the transaction is still open and the import failed; a
		' successful commit has already cleared b트랜잭션.
		If b트랜잭션 And (b오픈 = False) Then
			DatabaseManager.rollbackTrans()
		End If

		spread.Cursor = System.Windows.Forms.Cursors.Default
		dlgStat.Visible = False

		importHTML_오픈마켓사용자 = b오픈

	End Function

End Class
