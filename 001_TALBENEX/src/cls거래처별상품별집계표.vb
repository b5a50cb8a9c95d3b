' Builds per-product summary grids of one customer's ledger lines over a date range. The caller
' sets the public condition fields first: customer code, start and end date, and an optional
' search term. It then calls loadSpread집계표 or loadSpread집계표2. Each method builds one SQL GROUP BY
' query over the ledger table, left-joined to the product master and, when configured, the
' category table. It fills a DataSet and writes one FarPoint sheet row per product. Per-row values
' and running totals stay in the public fields: init수량금액 resets them for each row and init합계금액 for
' each load.
Imports System.Data.Odbc

Public Class cls거래처별상품별집계표

	'// 출력조건
	Public 거래처코드 As String
	Public 거래처명 As String
	''' <summary>
	''' Both dates are inclusive bounds on 입출.거래일자 in the WHERE clause.
	''' </summary>
	Public dt시작일자, dt종료일자 As Date
	''' <summary>
	''' When not empty, it is matched as LIKE '%term%' against each configured product column,
	''' joined with OR; when empty, no product filter is added.
	''' </summary>
	Public 검색어 As String

	''' <summary>
	''' Working values for the result row being written; they are overwritten for each row, so after
	''' a load they hold the last row's values.
	''' </summary>
	Public 상품분류코드, 상품분류명, 상품코드, 상품명, 상품규격 As String
	Public 매입건수, 매입수량, 매입단가, 매입금액 As Double
	Public 매출건수, 매출수량, 매출단가, 매출금액 As Double
	Public 데모위탁수량, 판매위탁수량, 판매위탁금액, 판매위탁평균단가 As Double
	Public 데모수탁수량, 판매수탁수량, 판매수탁금액, 판매수탁평균단가 As Double
	Public 사업장입고수량, 사업장입고금액, 사업장입고평균단가 As Double
	Public 사업장출고수량, 사업장출고금액, 사업장출고평균단가 As Double

	''' <summary>
	''' Running totals, reset by init합계금액 at the start of each load. loadSpread집계표 adds purchase and
	''' sales amounts and quantities; loadSpread집계표2 adds the two consignment amounts.
	''' </summary>
	Public 매입합계금액, 매출합계금액 As Double
	Public 판매위탁합계금액, 판매수탁합계금액 As Double
	Public 사업장입고합계금액, 사업장출고합계금액 As Double
	Public 매입합계수량, 매출합계수량 As Double
	Public 사업장입고합계수량, 사업장출고합계수량 As Double
	''' <summary>
	''' Column indices of the loadSpread집계표 grid; index i also reads strFieldList(i), so both must
	''' change together. COUNT (19) is the loop bound.
	''' </summary>
	Enum COL_LIST
		분류코드 = 0
		분류명
		상품명
		상품코드
		상품규격
		매입건수
		매입수량
		매입단가
		매입금액
		매출건수
		매출수량
		매출단가
		매출금액
		데모위탁수량
		판매위탁수량
		판매위탁평균단가
		데모수탁수량
		판매수탁수량
		판매수탁평균단가
		COUNT
	End Enum
	''' <summary>
	''' Column indices of the loadSpread집계표2 grid, paired index by index with strFieldList2; COUNT
	''' is 13.
	''' </summary>
	Enum COL_LIST2
		분류코드 = 0
		분류명
		상품명
		상품코드
		상품규격
		데모위탁수량
		판매위탁수량
		판매위탁평균단가
		판매위탁금액
		데모수탁수량
		판매수탁수량
		판매수탁평균단가
		판매수탁금액
		COUNT
	End Enum
	''' <summary>
	''' Clears quantities, amounts and unit prices before each row, so a price from the previous row
	''' cannot survive when this row's quantity is zero. The 건수 fields are not cleared here because
	''' every row assigns them directly.
	''' </summary>
	Public Sub init수량금액()
		매입수량 = 0
		매입단가 = 0
		매입금액 = 0

		매출수량 = 0
		매출단가 = 0
		매출금액 = 0

		데모수탁수량 = 0
		판매수탁수량 = 0
		판매수탁금액 = 0
		판매수탁평균단가 = 0

		데모위탁수량 = 0
		판매위탁수량 = 0
		판매위탁금액 = 0
		판매위탁평균단가 = 0

		사업장입고수량 = 0
		사업장입고금액 = 0
		사업장입고평균단가 = 0

		사업장출고수량 = 0
		사업장출고금액 = 0
		사업장출고평균단가 = 0

	End Sub

	''' <summary>
	''' Called once per load, before the row loop, so totals never carry over from an earlier call.
	''' </summary>
	Public Sub init합계금액()
		매입합계금액 = 0
		매출합계금액 = 0
		매입합계수량 = 0
		매출합계수량 = 0

		판매위탁합계금액 = 0
		판매수탁합계금액 = 0

		사업장입고합계수량 = 0
		사업장입고합계금액 = 0
		사업장출고합계수량 = 0
		사업장출고합계금액 = 0

	End Sub

	''' <summary>
	''' Row count of the last query result, set right after Fill.
	''' </summary>
	Public n자료개수 As Double
	''' <summary>
	''' DataRow column names by COL_LIST index. Only entries 0-4 are read, in Case Else, and they
	''' must match the SELECT aliases. 상품코드 comes from the unaliased 입출.상품코드.
	''' </summary>
	Public strFieldList() As String = {"상품분류코드", "상품분류명", "상품명", "상품코드", "상품규격", "매입건수", "매입수량", "매입단가", "매입금액", "매출건수", "매출수량", "매출단가", "매출금액", "데모위탁수량", "판매위탁수량", "판매위탁평균단가", "데모수탁수량", "판매수탁수량", "판매수탁평균단가"}
	''' <summary>
	''' Same role as strFieldList, for COL_LIST2 and loadSpread집계표2.
	''' </summary>
	Public strFieldList2() As String = {"상품분류코드", "상품분류명", "상품명", "상품코드", "상품규격", "데모위탁수량", "판매위탁수량", "판매위탁평균단가", "판매위탁금액", "데모수탁수량", "판매수탁수량", "판매수탁평균단가", "판매수탁금액"}


	''' <summary>
	''' Returns True after filling the sheet, and False only when g_canDoQuery refuses. Other
	''' failures are rethrown. When sb1 is Nothing, the progress bar is never shown.
	''' </summary>
	Public Function loadSpread집계표(ByVal scrid As String, ByRef sb1 As Infragistics.Win.UltraWinStatusBar.UltraStatusBar, ByVal spread집계표 As FarPoint.Win.Spread.FpSpread) As Boolean
		Dim odbcAdapter As System.Data.Odbc.OdbcDataAdapter = New OdbcDataAdapter
		Dim odbcCmd As OdbcCommand
		Dim dr As DataRow
		Dim ds As DataSet = New DataSet
		Dim Sqry1 As String
		Dim 상품조건 As String
		Dim odbcReader As OdbcDataReader
		Dim ret_val As Boolean = True
		Dim n, LV As Long
		Dim V As Long
		Dim nCol As Long
		Dim ord상품마스터_상품분류 As String
		Dim str상품마스터_상품분류 As String
		Dim Sqry상품분류 As String
		Dim str정렬1 As String
		Dim prgbar As System.Windows.Forms.ProgressBar = New System.Windows.Forms.ProgressBar
		Dim str상품마스터_상품코드 As String = ""
		Dim str상품마스터_상품명 As String = ""
		Dim str상품마스터_상품분류명 As String
		' Doubles single quotes so the term and customer code can sit inside quoted SQL literals;
		' O'K becomes O''K.
		Dim str검색어 As String = Replace(검색어, "'", "''")
		Dim str거래처코드 As String = Replace(거래처코드, "'", "''")

		' A 0-100 percent bar at the status bar's top-left; it is disposed on every exit path.
		With prgbar
			.Left = 4
			.Top = 4
			.Height = 16
			.Width = 400
			.Minimum = 0
			.Maximum = 100
			.Value = 0
		End With
		If sb1 IsNot Nothing Then
			prgbar.Parent = sb1
		End If
		Try
			'/*
			'*	상태바에 상태표시
			'*	%param
			'*	%return
			'*	%protocol
			'*	%390(작업환경)-%500(기초정보)
			'*	%examples
			'*	%see
			'*	%note
			'*	%history 2009-10-21 오후 12:21:57
			'*/

			If Not g_canDoQuery(scrid) Then
				' Refused for this screen id: the user is told to retry later and False is
				' returned. This happens before setodbcCmd, so no resetodbcCmd is needed on this
				' path.
				MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
				prgbar.Dispose()
				Return False
			End If

			' Prepares the shared command and reader; paired with resetodbcCmd on both the normal
			' and the exception path.
			setodbcCmd(odbcCmd, odbcReader)

			상품조건 = ""
			str상품마스터_상품분류 = ""
			Sqry상품분류 = ""
			str상품마스터_상품코드 = ""
			str상품마스터_상품명 = ""
			str정렬1 = ""
			' The SELECT columns, the category join, the GROUP BY list and the search condition
			' are only built when the product master flag is set.
			With g_작업환경
				If .DB분리여부_상품마스터 Then
					With .m_cls상품마스터_필드정보
						'// 그룹바이 수정 -> 6행상태에서 다른행 누르면 찾지를 못함
						ord상품마스터_상품분류 = .상품분류코드
						If (str상품마스터_상품분류 <> "") Then
							str상품마스터_상품분류 = str상품마스터_상품분류 & ","
						End If
						' When a category code field is configured, it is selected as 상품분류코드 and
						' its field name is kept in str상품마스터_상품분류명 for ORDER BY.
						If (.상품분류코드 <> "") Then
							str상품마스터_상품분류명 = .상품분류코드
							str상품마스터_상품분류 = str상품마스터_상품분류 & " 상품." & .상품분류코드 & " as 상품분류코드"
							With g_작업환경.m_cls상품분류_필드정보
								' The category table is joined only when both its code and name
								' fields are set. Otherwise an empty 상품분류명 literal keeps the
								' column that strFieldList index 1 reads.
								If (.분류코드 <> "") And (.분류명 <> "") Then
									str상품마스터_상품분류 = str상품마스터_상품분류 & ", 분류." & .분류명
									' No alias is needed when the name field is already 상품분류명,
									' because the DataRow lookup finds it under that name.
									If .분류명 <> "상품분류명" Then
										str상품마스터_상품분류 = str상품마스터_상품분류 & " as 상품분류명"
									End If
									' A left join keeps products whose category code has no match,
									' with a null name.
									Sqry상품분류 = "left join " & cls상품분류.TBLNAME_상품분류 & " 분류 on " & _
													"상품." & ord상품마스터_상품분류 & "=" & _
													"분류." & .분류코드
								Else
									str상품마스터_상품분류 = str상품마스터_상품분류 & ", '' as 상품분류명"
								End If
							End With
							' Every non-aggregated SELECT column is also appended to str정렬1, which
							' becomes GROUP BY. With all fields set, it reads: 상품.<category>,
							' 분류.<name>, 입출.상품코드, 상품.<name>, 상품.<spec>.
							If (str정렬1 <> "") Then
								str정렬1 = str정렬1 & ","
							End If
							str정렬1 = str정렬1 & " 상품." & .상품분류코드
							With g_작업환경.m_cls상품분류_필드정보
								If (.분류코드 <> "") And (.분류명 <> "") Then
									str정렬1 = str정렬1 & ", 분류." & .분류명
								End If
							End With
							' Each configured column adds one OR'd LIKE clause: here the category
							' code and name, and below the code, name and spec.
							If (검색어 <> "") Then
								If (상품조건 <> "") Then
									상품조건 = 상품조건 & " OR "
								End If
								상품조건 = 상품조건 & " 상품." & .상품분류코드 & " LIKE '%" & str검색어 & "%'"
								With g_작업환경.m_cls상품분류_필드정보
									If (.분류코드 <> "") And (.분류명 <> "") Then
										If (상품조건 <> "") Then
											상품조건 = 상품조건 & " OR "
										End If
										상품조건 = 상품조건 & " 분류." & .분류명 & " LIKE '%" & str검색어 & "%'"
									End If
								End With
							End If
						Else
							' With no category field, two empty literals keep columns 0 and 1 in
							' place, and ORDER BY does not start with a category.
							str상품마스터_상품분류 = str상품마스터_상품분류 & " '' as 상품분류코드"
							str상품마스터_상품분류 = str상품마스터_상품분류 & ", '' as 상품분류명"
							Sqry상품분류 = ""
							str상품마스터_상품분류명 = ""
						End If
					End With

					If str상품마스터_상품분류 <> "" Then
						str상품마스터_상품분류 = str상품마스터_상품분류 & ","
					End If
					' The product code is taken from the ledger, not the master, so the 상품코드
					' column is filled even when the master has no matching row.
					str상품마스터_상품분류 = str상품마스터_상품분류 & " 입출.상품코드"

					If (str정렬1 <> "") Then
						str정렬1 = str정렬1 & ","
					End If
					str정렬1 = str정렬1 & " 입출.상품코드"
					With .m_cls상품마스터_필드정보
						If (.상품코드 <> "") Then
							str상품마스터_상품코드 = .상품코드
							If (검색어 <> "") Then
								If (상품조건 <> "") Then
									상품조건 = 상품조건 & " OR "
								End If
								상품조건 = 상품조건 & " 상품." & .상품코드 & " LIKE '%" & str검색어 & "%'"
							End If
						Else
							str상품마스터_상품코드 = ""
						End If
					End With

					If str상품마스터_상품분류 <> "" Then
						str상품마스터_상품분류 = str상품마스터_상품분류 & ","
					End If
					With .m_cls상품마스터_필드정보
						If (.상품명 <> "") Then
							str상품마스터_상품명 = .상품명
							str상품마스터_상품분류 = str상품마스터_상품분류 & " 상품." & .상품명 & " as 상품명"
							If (str정렬1 <> "") Then
								str정렬1 = str정렬1 & ","
							End If
							str정렬1 = str정렬1 & " 상품." & .상품명


							If (검색어 <> "") Then
								If (상품조건 <> "") Then
									상품조건 = 상품조건 & " OR "
								End If
								상품조건 = 상품조건 & " 상품." & .상품명 & " LIKE '%" & str검색어 & "%'"
							End If
						Else
							' With no name field, an empty literal keeps the column and ORDER BY
							' falls back to 입출.상품코드.
							str상품마스터_상품분류 = str상품마스터_상품분류 & " '' as 상품명"
						End If
					End With

					If str상품마스터_상품분류 <> "" Then
						str상품마스터_상품분류 = str상품마스터_상품분류 & ","
					End If
					With .m_cls상품마스터_필드정보
						If (.상품규격 <> "") Then
							str상품마스터_상품분류 = str상품마스터_상품분류 & " 상품." & .상품규격 & " as 상품규격"

							If (str정렬1 <> "") Then
								str정렬1 = str정렬1 & ","
							End If
							str정렬1 = str정렬1 & " 상품." & .상품규격

							If (검색어 <> "") Then
								If (상품조건 <> "") Then
									상품조건 = 상품조건 & " OR "
								End If
								상품조건 = 상품조건 & " 상품." & .상품규격 & " LIKE '%" & str검색어 & "%'"
							End If
						Else
							str상품마스터_상품분류 = str상품마스터_상품분류 & " '' as 상품규격"
						End If
					End With

					' The parentheses make the whole OR chain one operand of the AND chain. For
					' example: AND ( 상품.A LIKE '%x%' OR 상품.B LIKE '%x%').
					If (상품조건 <> "") Then
						상품조건 = "(" & 상품조건 & ")"
					End If
				End If
			End With

			'/*********************************************
			'	상품별입출금장
			'*********************************************/
			'//2010년 10월 5일 -> "그리드 커럼 추가-> 판매수탁금액, 상품규격, 판매수탁
			Sqry1 = ""

			' ORDER BY uses the category code field first, then the product name field or, without
			' one, 입출.상품코드. With neither field set it is just " 입출.상품코드".
			Dim str정렬 As String = ""

			If str상품마스터_상품분류명 <> "" Then
				str정렬 = " 상품." & str상품마스터_상품분류명
			End If
			If str정렬 <> "" Then
				str정렬 = str정렬 & ","
			End If
			If str상품마스터_상품명 = "" Then
				str정렬 = str정렬 & " " & "입출.상품코드"
			Else
				str정렬 = str정렬 & " 상품." & str상품마스터_상품명
			End If
			'// 테이블 수정
			Sqry1 = Sqry1 & str상품마스터_상품분류
			' Each sum(case) totals one slip kind within the product group. 건수 counts lines by
			' adding 1 per line. Purchase sums also take 재고조정 lines, and sales sums take AS선출고
			' lines.
			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.매입 & "' " & "or 입출.전표종류='" & cls전표종류.재고조정 & "'" & "       then 1 else 0 end) as 매입건수"
			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.매입 & "' " & "or 입출.전표종류='" & cls전표종류.재고조정 & "'" & "       then 입출.수량 else 0 end) as 매입수량"
			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.매입 & "' " & "or 입출.전표종류='" & cls전표종류.재고조정 & "'" & "       then 입출.합계금액 else 0 end) as 매입금액"
			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.매출 & "' " & "or 입출.전표종류='" & cls전표종류.AS선출고 & "'" & "       then 1 else 0 end) as 매출건수"
			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.매출 & "' " & "or 입출.전표종류='" & cls전표종류.AS선출고 & "'" & "       then 입출.수량 else 0 end) as 매출수량"
			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.매출 & "' " & "or 입출.전표종류='" & cls전표종류.AS선출고 & "'" & "       then 입출.합계금액 else 0 end) as 매출금액"

			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.데모위탁 & "'" & "       then 입출.수량 else 0 end) as 데모위탁수량"
			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.판매위탁 & "'" & "       then 입출.수량 else 0 end) as 판매위탁수량"
			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.판매위탁 & "'" & "       then 입출.합계금액 else 0 end) as 판매위탁금액"

			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.데모수탁 & "'" & "       then 입출.수량 else 0 end) as 데모수탁수량"
			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.판매수탁 & "'" & "       then 입출.수량 else 0 end) as 판매수탁수량"
			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.판매수탁 & "'" & "       then 입출.합계금액 else 0 end) as 판매수탁금액"

			' Branch in/out sums are read into fields below, but COL_LIST has no column that
			' displays them.
			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.사업장입고 & "'" & "       then 입출.수량 else 0 end) as 사업장입고수량"
			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.사업장입고 & "'" & "       then 입출.합계금액 else 0 end) as 사업장입고금액"

			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.사업장출고 & "'" & "       then 입출.수량 else 0 end) as 사업장출고수량"
			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.사업장출고 & "'" & "       then 입출.합계금액 else 0 end) as 사업장출고금액"

			' The ledger is the driving table. The left join to the master keeps ledger lines
			' whose product is missing from the master, with null master columns.
			Sqry1 = Sqry1 & " FROM " & cls매입매출장.TBLNAME_매입매출장 & " 입출"

			Sqry1 = Sqry1 & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 " & "ON 입출.상품코드=상품." & str상품마스터_상품코드
			Sqry1 = Sqry1 & " " & Sqry상품분류
			Sqry1 = Sqry1 & " WHERE "
			' Only 자료종류 '0' rows are read. Dates are written with ToShortDateString, which follows
			' the current culture, and are wrapped in DATE_QT.
			Sqry1 = Sqry1 & "     입출.자료종류='0'"
			'// 공통기간조회/* 2009년 2월 4일 추가 */
			Sqry1 = Sqry1 & " AND 입출.거래일자 >= " & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
			Sqry1 = Sqry1 & " AND 입출.거래일자 <= " & DATE_QT & dt종료일자.ToShortDateString & DATE_QT


			' One customer only; 폐기여부 must be 'N'.
			Sqry1 = Sqry1 & " AND 입출.거래처코드='" & str거래처코드 & "'"
			Sqry1 = Sqry1 & " AND 입출.폐기여부='N'"
			If (상품조건 <> "") Then
				Sqry1 = Sqry1 & " AND " & 상품조건
			End If
			' The GROUP BY must list every non-aggregate SELECT column, which is why str정렬1 was
			' built alongside str상품마스터_상품분류.
			Sqry1 = Sqry1 & " group by " & str정렬1
			Sqry1 = Sqry1 & " order by " & str정렬

			' From here on, Sqry1 is reused as the text buffer for each cell.
			odbcCmd.CommandText = "select " & Sqry1
			ds.Clear()
			odbcAdapter.SelectCommand = odbcCmd
			odbcAdapter.Fill(ds, "집계표")
			LV = ds.Tables("집계표").Rows.Count
			' The sheet is sized to the result before writing. With zero rows the loop never runs,
			' so n / LV is never evaluated with LV = 0.
			spread집계표.ActiveSheet.RowCount = CInt(LV)
			Me.n자료개수 = LV
			Me.init합계금액()
			V = 0

			For n = 0 To LV - 1
				' The bar only moves when the rounded percentage is a multiple of 10. With LV =
				' 25, n = 5 gives 20 and updates; n = 3 gives 12 and is skipped.
				If CInt(n / LV * 100) Mod 10 = 0 Then
					prgbar.Value = CInt(n / LV * 100)
					prgbar.Update()
				End If
				dr = ds.Tables("집계표").Rows(CInt(n))
				' Clears the previous row's values before reading this one.
				Me.init수량금액()
				매입건수 = CLng(cls공통.checknull(dr("매입건수"), "N"))
				매입수량 = CDbl(cls공통.checknull(dr("매입수량"), "D"))
				매입금액 = CDbl(cls공통.checknull(dr("매입금액"), "D"))
				매입단가 = 0
				' Unit price is amount divided by quantity, rounded by round_internal, and only
				' computed when the quantity is non-zero. For example, 30000 / 4 gives 7500 before
				' rounding; a zero quantity keeps 0, which shows as a blank cell.
				If (매입수량 <> 0) Then
					매입단가 = cls작업환경.round_internal(매입금액 / 매입수량)
				End If
				매입합계금액 = 매입합계금액 + 매입금액
				매입합계수량 = 매입합계수량 + 매입수량

				매출건수 = CLng(cls공통.checknull(dr("매출건수"), "N"))
				매출수량 = CDbl(cls공통.checknull(dr("매출수량"), "D"))
				매출금액 = CDbl(cls공통.checknull(dr("매출금액"), "D"))
				매출단가 = 0
				' Same derivation for sales; the totals are then added after the price.
				If (매출수량 <> 0) Then
					매출단가 = cls작업환경.round_internal(매출금액 / 매출수량)
				End If
				매출합계금액 = 매출합계금액 + 매출금액
				매출합계수량 = 매출합계수량 + 매출수량

				데모위탁수량 = CDbl(cls공통.checknull(dr("데모위탁수량"), "D"))
				판매위탁수량 = CDbl(cls공통.checknull(dr("판매위탁수량"), "D"))
				판매위탁금액 = CDbl(cls공통.checknull(dr("판매위탁금액"), "D"))
				판매위탁평균단가 = 0
				' Consignment averages use the same rule, but this method adds no consignment
				' totals.
				If (판매위탁수량 <> 0) Then
					판매위탁평균단가 = cls작업환경.round_internal(판매위탁금액 / 판매위탁수량)
				End If

				데모수탁수량 = CDbl(cls공통.checknull(dr("데모수탁수량"), "D"))
				판매수탁수량 = CDbl(cls공통.checknull(dr("판매수탁수량"), "D"))
				판매수탁금액 = CDbl(cls공통.checknull(dr("판매수탁금액"), "D"))
				판매수탁평균단가 = 0
				If (판매수탁수량 <> 0) Then
					판매수탁평균단가 = cls작업환경.round_internal(판매수탁금액 / 판매수탁수량)
				End If

				사업장입고수량 = CDbl(cls공통.checknull(dr("사업장입고수량"), "D"))
				사업장입고금액 = CDbl(cls공통.checknull(dr("사업장입고금액"), "D"))
				사업장입고평균단가 = 0
				If (사업장입고수량 <> 0) Then
					사업장입고평균단가 = cls작업환경.round_internal(사업장입고금액 / 사업장입고수량)
				End If

				사업장출고수량 = CDbl(cls공통.checknull(dr("사업장출고수량"), "D"))
				사업장출고금액 = CDbl(cls공통.checknull(dr("사업장출고금액"), "D"))
				사업장출고평균단가 = 0
				If (사업장출고수량 <> 0) Then
					사업장출고평균단가 = cls작업환경.round_internal(사업장출고금액 / 사업장출고수량)
				End If
				' Sqry1 is cleared for each column, so Exit Select on a zero value leaves the cell
				' blank instead of showing 0.
				For nCol = 0 To COL_LIST.COUNT - 1
					Sqry1 = ""
					Select Case nCol
						' Counts are written as plain numbers. Quantities, prices and amounts go
						' through their own cls작업환경 format helpers.
						Case COL_LIST.매입건수
							If (매입건수 = 0) Then Exit Select
							Sqry1 = 매입건수
						Case COL_LIST.매입수량
							If (매입수량 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal_qty(매입수량)
						Case COL_LIST.매입단가
							If (매입단가 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal_price(매입단가)
						Case COL_LIST.매입금액
							If (매입금액 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal(매입금액)
						Case COL_LIST.매출건수
							If (매출건수 = 0) Then Exit Select
							Sqry1 = 매출건수
						Case COL_LIST.매출수량
							If (매출수량 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal_qty(매출수량)
						Case COL_LIST.매출단가
							If (매출단가 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal_price(매출단가)
						Case COL_LIST.매출금액
							If (매출금액 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal(매출금액)
						Case COL_LIST.데모위탁수량
							If (데모위탁수량 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal_qty(데모위탁수량)
						Case COL_LIST.판매위탁수량
							If (판매위탁수량 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal_qty(판매위탁수량)
						Case COL_LIST.판매위탁평균단가
							If (판매위탁평균단가 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal_price(판매위탁평균단가)
						Case COL_LIST.데모수탁수량
							If (데모수탁수량 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal_qty(데모수탁수량)
						Case COL_LIST.판매수탁수량
							If (판매수탁수량 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal_qty(판매수탁수량)
						Case COL_LIST.판매수탁평균단가
							If (판매수탁평균단가 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal_price(판매수탁평균단가)
						' Indices 0-4 are the text columns, read from the row by the name at the
						' same index in strFieldList.
						Case Else
							If strFieldList(CInt(nCol)) <> "" Then
								Sqry1 = cls공통.checknull(dr(strFieldList(CInt(nCol))), "S")
							End If
					End Select

					' V advances once per result row, so the sheet row always equals n.
					spread집계표.ActiveSheet.Cells(CInt(V), CInt(nCol)).Text = Sqry1

				Next
				V = V + 1
			Next

			' Drops the filled rows once they are copied into the sheet.
			ds.Clear()
		Catch e As Exception
			' Cleans up the command, the bar and the status bar, then throws a new Exception whose
			' message is the full text of the original, so the caller gets an exception rather
			' than False.
			ret_val = False
			resetodbcCmd(odbcCmd, odbcReader)
			prgbar.Dispose()
			If sb1 IsNot Nothing Then
				sb1.Refresh()
			End If
			Throw New Exception(e.ToString)
		End Try
		' Normal-path cleanup, mirroring the Catch block.
		resetodbcCmd(odbcCmd, odbcReader)
		prgbar.Dispose()
		If sb1 IsNot Nothing Then
			sb1.Refresh()
		End If

		Return ret_val
	End Function
	''' <summary>
	''' Follows the same build, query and fill flow as loadSpread집계표, but sums only the four
	''' consignment slip kinds and writes the COL_LIST2 layout, which includes the consignment
	''' amounts.
	''' </summary>
	Public Function loadSpread집계표2(ByVal scrid As String, ByRef sb1 As Infragistics.Win.UltraWinStatusBar.UltraStatusBar, ByVal spread집계표 As FarPoint.Win.Spread.FpSpread) As Boolean
		Dim odbcAdapter As System.Data.Odbc.OdbcDataAdapter = New OdbcDataAdapter
		Dim odbcCmd As OdbcCommand
		Dim dr As DataRow
		Dim ds As DataSet = New DataSet
		Dim Sqry1 As String
		Dim 상품조건 As String
		Dim odbcReader As OdbcDataReader
		Dim ret_val As Boolean = True
		Dim n, LV As Long
		Dim V As Long
		Dim nCol As Long
		Dim ord상품마스터_상품분류 As String
		Dim str상품마스터_상품분류 As String
		Dim Sqry상품분류 As String
		Dim str정렬1 As String
		Dim prgbar As System.Windows.Forms.ProgressBar = New System.Windows.Forms.ProgressBar
		Dim str상품마스터_상품코드 As String = ""
		Dim str상품마스터_상품명 As String = ""
		Dim str상품마스터_상품분류명 As String
		' The quotes are doubled for the same reason as in loadSpread집계표.
		Dim str검색어 As String = Replace(검색어, "'", "''")
		Dim str거래처코드 As String = Replace(거래처코드, "'", "''")

		With prgbar
			.Left = 4
			.Top = 4
			.Height = 16
			.Width = 400
			.Minimum = 0
			.Maximum = 100
			.Value = 0
		End With
		If sb1 IsNot Nothing Then
			prgbar.Parent = sb1
		End If
		Try
			'/*
			'*	상태바에 상태표시
			'*	%param
			'*	%return
			'*	%protocol
			'*	%390(작업환경)-%500(기초정보)
			'*	%examples
			'*	%see
			'*	%note
			'*	%history 2009-10-21 오후 12:21:57
			'*/

			If Not g_canDoQuery(scrid) Then
				' Same early exit as in loadSpread집계표, before any ODBC setup.
				MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
				prgbar.Dispose()
				Return False
			End If

			setodbcCmd(odbcCmd, odbcReader)

			상품조건 = ""
			str상품마스터_상품분류 = ""
			Sqry상품분류 = ""
			str상품마스터_상품코드 = ""
			str상품마스터_상품명 = ""
			str정렬1 = ""
			With g_작업환경
				If .DB분리여부_상품마스터 Then
					With .m_cls상품마스터_필드정보
						'// 그룹바이 수정 -> 6행상태에서 다른행 누르면 찾지를 못함
						ord상품마스터_상품분류 = .상품분류코드
						If (str상품마스터_상품분류 <> "") Then
							str상품마스터_상품분류 = str상품마스터_상품분류 & ","
						End If
						If (.상품분류코드 <> "") Then
							str상품마스터_상품분류명 = .상품분류코드
							str상품마스터_상품분류 = str상품마스터_상품분류 & " 상품." & .상품분류코드 & " as 상품분류코드"
							With g_작업환경.m_cls상품분류_필드정보
								If (.분류코드 <> "") And (.분류명 <> "") Then
									str상품마스터_상품분류 = str상품마스터_상품분류 & ", 분류." & .분류명
									If .분류명 <> "상품분류명" Then
										str상품마스터_상품분류 = str상품마스터_상품분류 & " as 상품분류명"
									End If
									' Same category join and column rules as in loadSpread집계표.
									Sqry상품분류 = "left join " & cls상품분류.TBLNAME_상품분류 & " 분류 on " & _
													"상품." & ord상품마스터_상품분류 & "=" & _
													"분류." & .분류코드
								Else
									str상품마스터_상품분류 = str상품마스터_상품분류 & ", '' as 상품분류명"
								End If
							End With
							If (str정렬1 <> "") Then
								str정렬1 = str정렬1 & ","
							End If
							str정렬1 = str정렬1 & " 상품." & .상품분류코드
							With g_작업환경.m_cls상품분류_필드정보
								If (.분류코드 <> "") And (.분류명 <> "") Then
									str정렬1 = str정렬1 & ", 분류." & .분류명
								End If
							End With
							If (검색어 <> "") Then
								If (상품조건 <> "") Then
									상품조건 = 상품조건 & " OR "
								End If
								상품조건 = 상품조건 & " 상품." & .상품분류코드 & " LIKE '%" & str검색어 & "%'"
								With g_작업환경.m_cls상품분류_필드정보
									If (.분류코드 <> "") And (.분류명 <> "") Then
										If (상품조건 <> "") Then
											상품조건 = 상품조건 & " OR "
										End If
										상품조건 = 상품조건 & " 분류." & .분류명 & " LIKE '%" & str검색어 & "%'"
									End If
								End With
							End If
						Else
							' Empty literals keep strFieldList2 indices 0 and 1 valid when no
							' category field is set.
							str상품마스터_상품분류 = str상품마스터_상품분류 & " '' as 상품분류코드"
							str상품마스터_상품분류 = str상품마스터_상품분류 & ", '' as 상품분류명"
							Sqry상품분류 = ""
							str상품마스터_상품분류명 = ""
						End If
					End With

					If str상품마스터_상품분류 <> "" Then
						str상품마스터_상품분류 = str상품마스터_상품분류 & ","
					End If
					str상품마스터_상품분류 = str상품마스터_상품분류 & " 입출.상품코드"

					If (str정렬1 <> "") Then
						str정렬1 = str정렬1 & ","
					End If
					str정렬1 = str정렬1 & " 입출.상품코드"
					With .m_cls상품마스터_필드정보
						If (.상품코드 <> "") Then
							str상품마스터_상품코드 = .상품코드
							If (검색어 <> "") Then
								If (상품조건 <> "") Then
									상품조건 = 상품조건 & " OR "
								End If
								상품조건 = 상품조건 & " 상품." & .상품코드 & " LIKE '%" & str검색어 & "%'"
							End If
						Else
							str상품마스터_상품코드 = ""
						End If
					End With

					If str상품마스터_상품분류 <> "" Then
						str상품마스터_상품분류 = str상품마스터_상품분류 & ","
					End If
					With .m_cls상품마스터_필드정보
						If (.상품명 <> "") Then
							str상품마스터_상품명 = .상품명
							str상품마스터_상품분류 = str상품마스터_상품분류 & " 상품." & .상품명 & " as 상품명"
							If (str정렬1 <> "") Then
								str정렬1 = str정렬1 & ","
							End If
							str정렬1 = str정렬1 & " 상품." & .상품명


							If (검색어 <> "") Then
								If (상품조건 <> "") Then
									상품조건 = 상품조건 & " OR "
								End If
								상품조건 = 상품조건 & " 상품." & .상품명 & " LIKE '%" & str검색어 & "%'"
							End If
						Else
							str상품마스터_상품분류 = str상품마스터_상품분류 & " '' as 상품명"
						End If
					End With

					If str상품마스터_상품분류 <> "" Then
						str상품마스터_상품분류 = str상품마스터_상품분류 & ","
					End If
					With .m_cls상품마스터_필드정보
						If (.상품규격 <> "") Then
							str상품마스터_상품분류 = str상품마스터_상품분류 & " 상품." & .상품규격 & " as 상품규격"

							If (str정렬1 <> "") Then
								str정렬1 = str정렬1 & ","
							End If
							str정렬1 = str정렬1 & " 상품." & .상품규격

							If (검색어 <> "") Then
								If (상품조건 <> "") Then
									상품조건 = 상품조건 & " OR "
								End If
								상품조건 = 상품조건 & " 상품." & .상품규격 & " LIKE '%" & str검색어 & "%'"
							End If
						Else
							str상품마스터_상품분류 = str상품마스터_상품분류 & " '' as 상품규격"
						End If
					End With

					If (상품조건 <> "") Then
						상품조건 = "(" & 상품조건 & ")"
					End If
				End If
			End With
			'/*********************************************
			'	상품별입출금장
			'*********************************************/
			'//2010년 10월 5일 -> "그리드 커럼 추가-> 판매수탁금액, 상품규격, 판매수탁
			Sqry1 = ""

			' Same ORDER BY rule: category code, then product name or ledger product code.
			Dim str정렬 As String = ""
			If str상품마스터_상품분류명 <> "" Then
				str정렬 = " 상품." & str상품마스터_상품분류명
			End If
			If str정렬 <> "" Then
				str정렬 = str정렬 & ","
			End If

			If str상품마스터_상품명 = "" Then
				str정렬 = str정렬 & " " & "입출.상품코드"
			Else
				str정렬 = str정렬 & " 상품." & str상품마스터_상품명
			End If

			'// 테이블 수정
			Sqry1 = Sqry1 & str상품마스터_상품분류
			'20110809 코드수정
			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.데모위탁 & "'" & "       then 입출.수량 else 0 end) as 데모위탁수량"
			' Only consignment quantities and amounts are aggregated; there are no purchase, sales
			' or branch columns.
			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.판매위탁 & "'" & "       then 입출.수량 else 0 end) as 판매위탁수량"
			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.판매위탁 & "'" & "       then 입출.합계금액 else 0 end) as 판매위탁금액"

			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.데모수탁 & "'" & "       then 입출.수량 else 0 end) as 데모수탁수량"
			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.판매수탁 & "'" & "       then 입출.수량 else 0 end) as 판매수탁수량"
			Sqry1 = Sqry1 & ", sum(case when 입출.전표종류='" & cls전표종류.판매수탁 & "'" & "       then 입출.합계금액 else 0 end) as 판매수탁금액"

			Sqry1 = Sqry1 & " FROM " & cls매입매출장.TBLNAME_매입매출장 & " 입출"

			Sqry1 = Sqry1 & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 " & "ON 입출.상품코드=상품." & str상품마스터_상품코드

			Sqry1 = Sqry1 & " " & Sqry상품분류
			Sqry1 = Sqry1 & " WHERE "
			Sqry1 = Sqry1 & "     입출.자료종류='0'"
			'// 공통기간조회/* 2009년 2월 4일 추가 */
			Sqry1 = Sqry1 & " AND 입출.거래일자 >= " & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
			Sqry1 = Sqry1 & " AND 입출.거래일자 <= " & DATE_QT & dt종료일자.ToShortDateString & DATE_QT

			'//2010년 10월 5일-> 위탁, 수탁전표종류 추가
			Sqry1 = Sqry1 & " AND ("
			' Rows are limited to the four consignment kinds, so a product with only purchase or
			' sales lines for this customer yields no row at all.
			Sqry1 = Sqry1 & "          입출.전표종류='" & cls전표종류.데모위탁 & "'"
			Sqry1 = Sqry1 & "       OR 입출.전표종류='" & cls전표종류.판매위탁 & "'"
			Sqry1 = Sqry1 & "       OR 입출.전표종류='" & cls전표종류.데모수탁 & "'"
			Sqry1 = Sqry1 & "       OR 입출.전표종류='" & cls전표종류.판매수탁 & "'"
			Sqry1 = Sqry1 & "   )"
			' Same customer and 폐기여부 filters as in the first method.
			Sqry1 = Sqry1 & " AND 입출.거래처코드='" & str거래처코드 & "'"
			Sqry1 = Sqry1 & " AND 입출.폐기여부='N'"
			If (상품조건 <> "") Then
				Sqry1 = Sqry1 & " AND " & 상품조건
			End If
			' Same GROUP BY and ORDER BY strings as in the first method.
			Sqry1 = Sqry1 & " group by " & str정렬1
			Sqry1 = Sqry1 & " order by " & str정렬

			odbcCmd.CommandText = "select " & Sqry1
			ds.Clear()
			odbcAdapter.SelectCommand = odbcCmd
			odbcAdapter.Fill(ds, "집계표")
			LV = ds.Tables("집계표").Rows.Count
			' The sheet is sized to the result, and the loop is skipped when it is empty.
			spread집계표.ActiveSheet.RowCount = CInt(LV)
			Me.n자료개수 = LV
			Me.init합계금액()
			V = 0

			For n = 0 To LV - 1
				' Same 10-percent progress steps as in loadSpread집계표.
				If CInt(n / LV * 100) Mod 10 = 0 Then
					prgbar.Value = CInt(n / LV * 100)
					prgbar.Update()
				End If
				dr = ds.Tables("집계표").Rows(CInt(n))
				Me.init수량금액()

				'20110809 코드수정
				데모위탁수량 = CDbl(cls공통.checknull(dr("데모위탁수량"), "D"))
				판매위탁수량 = CDbl(cls공통.checknull(dr("판매위탁수량"), "D"))
				판매위탁금액 = CDbl(cls공통.checknull(dr("판매위탁금액"), "D"))
				판매위탁평균단가 = 0
				' Average price is amount divided by quantity. For example, 150000 / 3 = 50000
				' before round_internal; a zero quantity leaves the price 0.
				If (판매위탁수량 <> 0) Then
					판매위탁평균단가 = cls작업환경.round_internal(판매위탁금액 / 판매위탁수량)
				End If
				판매위탁합계금액 = 판매위탁합계금액 + 판매위탁금액

				데모수탁수량 = CDbl(cls공통.checknull(dr("데모수탁수량"), "D"))
				판매수탁수량 = CDbl(cls공통.checknull(dr("판매수탁수량"), "D"))
				판매수탁금액 = CDbl(cls공통.checknull(dr("판매수탁금액"), "D"))
				판매수탁평균단가 = 0
				' The consignment-in average is derived the same way, and its amount is added to
				' 판매수탁합계금액.
				If (판매수탁수량 <> 0) Then
					판매수탁평균단가 = cls작업환경.round_internal(판매수탁금액 / 판매수탁수량)
				End If
				판매수탁합계금액 = 판매수탁합계금액 + 판매수탁금액

				' Indices 0-4 fall to Case Else and are read through strFieldList2; zero numbers
				' leave the cell blank.
				For nCol = 0 To COL_LIST2.COUNT - 1
					Sqry1 = ""
					Select Case nCol
						Case COL_LIST2.데모위탁수량
							If (데모위탁수량 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal_qty(데모위탁수량)
						Case COL_LIST2.판매위탁수량
							If (판매위탁수량 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal_qty(판매위탁수량)
						Case COL_LIST2.판매위탁평균단가
							If (판매위탁평균단가 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal_price(판매위탁평균단가)
						' Amount columns appear in this grid but not in the COL_LIST grid.
						Case COL_LIST2.판매위탁금액
							If (판매위탁금액 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal(판매위탁금액)
						Case COL_LIST2.데모수탁수량
							If (데모수탁수량 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal_qty(데모수탁수량)
						Case COL_LIST2.판매수탁수량
							If (판매수탁수량 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal_qty(판매수탁수량)
						Case COL_LIST2.판매수탁평균단가
							If (판매수탁평균단가 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal_price(판매수탁평균단가)
						Case COL_LIST2.판매수탁금액
							If (판매수탁금액 = 0) Then Exit Select
							Sqry1 = cls작업환경.format_internal(판매수탁금액)
						Case Else
							If strFieldList2(CInt(nCol)) <> "" Then
								Sqry1 = cls공통.checknull(dr(strFieldList2(CInt(nCol))), "S")
							End If
					End Select

					' V tracks n, so each result row lands on the sheet row with the same index.
					spread집계표.ActiveSheet.Cells(CInt(V), CInt(nCol)).Text = Sqry1

				Next
				V = V + 1
			Next

			ds.Clear()
		Catch e As Exception
			' Same cleanup and rethrow as in loadSpread집계표.
			ret_val = False
			resetodbcCmd(odbcCmd, odbcReader)
			prgbar.Dispose()
			If sb1 IsNot Nothing Then
				sb1.Refresh()
			End If
			Throw New Exception(e.ToString)
		End Try
		' Normal-path release of the command, the bar and the status bar refresh.
		resetodbcCmd(odbcCmd, odbcReader)
		prgbar.Dispose()
		If sb1 IsNot Nothing Then
			sb1.Refresh()
		End If

		Return ret_val
	End Function
End Class
