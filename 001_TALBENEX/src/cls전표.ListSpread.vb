' Loads a filtered list of vouchers (전표) over ODBC into a FarPoint Spread grid and returns False
' if any step throws. The 검색조건 object drives two SQL pieces: an inner subquery that filters the 전표
' table, and an outer keyword condition checked against the joined type, account, vendor, product
' and e-invoice tables. Positional "?" values are collected in the order their placeholders
' appear, and the whole result is read into a DataTable. Rows are then written to the grid cell by
' cell, with labels, colors and profit figures. The voucher count and totals are written back into
' 검색조건.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Misc
Imports FarPoint.Win.Spread.Model
Imports FarPoint.CalcEngine

Partial Public Class cls전표
#Region ">>>>>>>>>>>>>>>>>>>>>>>>>>  전표리스트 조회  <<<<<<<<<<<<<<<<<<<<<<<<<<<<<"
	Public Function loadSpread전표리스트(ByVal scrid As String, ByRef pb1 As ProgressBar, ByRef spread전표리스트 As FarPoint.Win.Spread.FpSpread,
											  ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer, ByRef 검색조건 As cls전표검색조건,
											  Optional ByVal b폐기여부 As Boolean = False) As Boolean
		Dim bReturn As Boolean = True
		Dim odad As New System.Data.Odbc.OdbcDataAdapter
		Dim cmdx As Odbc.OdbcCommand
		Dim drx As DataRow
		Dim dt As New DataTable
		Dim dr As Odbc.OdbcDataReader
		Dim strbCondition, strWhere, strOrderBy_fields, strOrderBy_order, strDate, strDeleted As String
		Dim nCol As Integer
		Dim tmp_date As Date
		Dim d금액, d매출손익, d카드매출손익, d매출원가계산률, d카드수수료 As Double
		Dim ii, j, nRowCount, nRowIdx As Integer
		Dim strSQL_FROM, str필드명, str전송여부, str전자문서상태, strcommand, str국세청전송상태 As String
		Dim i계산서등록번호 As Integer
		Dim di As Object
		Dim dde As Double
		Dim nParamStart As Integer
		' Two separate lists keep placeholder order right: the subquery's "?" marks come before
		' the outer condition's in the final SQL text, and ODBC binds "?" by position.
		Dim lstWhereParams As New List(Of String)
		Dim lstConditionParams As New List(Of String)
		Try
			' The 폐기여부 filter at 207 compares against this flag, so passing b폐기여부 lists only
			' discarded vouchers.
			strDeleted = "N"
			If b폐기여부 Then
				strDeleted = "Y"
			End If

			spread전표리스트.Enabled = False 'spread전표리스트_CellClick() 코드 무력화 하기 위해 추가
			' Clearing rows and calling DoEvents lets the grid repaint empty before the query
			' runs.
			spread전표리스트.ActiveSheet.RowCount = 0
			System.Windows.Forms.Application.DoEvents()
			검색조건.n전표개수 = 0
			검색조건.d합계금액총계 = 0
			검색조건.d매출손익합계 = 0
			검색조건.d카드매출손익합계 = 0

			'odbc 커맨드 리셋
			setodbcCmd(cmdx, dr)

			' strWhere becomes the inner subquery on 전표 alone; strbCondition becomes the outer
			' WHERE over the joined tables.
			strbCondition = ""
			strWhere = ""
			' Year 1 means 거래일자 was left at Date's default value. In that case there is no date
			' filter, and the result is capped at 3000 rows (see 82).
			If 검색조건.거래일자.Year <> 1 Then
				If strWhere <> "" Then
					strWhere &= " and "
				End If

				strDate = 검색조건.거래일자.ToShortDateString

				' The end bound is exclusive and one day past 종료일자. Any timestamp during the end
				' day therefore still passes "< next day".
				Dim d이전날짜 As Date = 검색조건.종료일자.Add(New TimeSpan(1, 0, 0, 0))
				Dim strDate2 As String = d이전날짜.ToShortDateString
				If 검색조건.등록일자기준 Then
					strWhere &= " 전표.등록일자 >=" & DatabaseManager.DATE_QT & strDate & DatabaseManager.DATE_QT &
									" and 전표.등록일자 <" & DatabaseManager.DATE_QT & strDate2 & DatabaseManager.DATE_QT
				ElseIf 검색조건.수정일자기준 Then
					strWhere &= " 전표.최종수정일자 >=" & DatabaseManager.DATE_QT & strDate & DatabaseManager.DATE_QT &
									" and 전표.최종수정일자 <" & DatabaseManager.DATE_QT & strDate2 & DatabaseManager.DATE_QT
				ElseIf 검색조건.거래일자 = 검색조건.종료일자 Then
					strWhere &= " 전표.거래일자=" & DatabaseManager.DATE_QT & 검색조건.거래일자.ToShortDateString & DatabaseManager.DATE_QT
				Else
					strWhere &= " 전표.거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.거래일자.ToShortDateString & DatabaseManager.DATE_QT &
									" and 전표.거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DatabaseManager.DATE_QT
				End If

				' This exclusion is only reachable when a start date was given.
				If 검색조건.b입출금전표제외 Then
					strWhere &= " AND 전표.전표종류 <> '" & cls전표종류.입금 & "'"
					strWhere &= " AND 전표.전표종류 <> '" & cls전표종류.출금 & "'"
					strWhere &= " AND 전표.전표종류 <> '" & cls전표종류.대체 & "'"
					strWhere &= " AND 전표.전표종류 <> '" & cls전표종류.계좌이체 & "'"
				End If

				strOrderBy_fields = "" : strOrderBy_order = ""
			Else
				' MySQL takes LIMIT after ORDER BY (appended at 281). Other databases take TOP
				' right after SELECT (inserted at 246).
				If g_작업환경.DB종류 = "MYSQL" Then
					strOrderBy_fields = "" : strOrderBy_order = " LIMIT 3000"
				Else
					strOrderBy_fields = " TOP 3000" : strOrderBy_order = ""
				End If
			End If

			If 검색조건.str검색어 <> "" Then
				If strbCondition <> "" Then strbCondition &= " and "
				strbCondition &= "("	'오류 수정을 위해 추가
				' In split mode, each word gets its own parenthesized group. The groups are joined
				' by OR or AND, depending on 검색어_OR.
				If 검색조건.검색어_공백분리 Then
					For ii = 0 To UBound(검색조건.strList검색어)
						If ii <> 0 Then
							If 검색조건.검색어_OR Then
								strbCondition &= " or "
							Else
								strbCondition &= " and "
							End If
						End If
						strbCondition &= "("	'오류 수정을 위해 추가
						' nParamStart marks where this group's text begins. The loop at 131 can
						' then add one value for each "?" in this group alone. This counting
						' relies on the inserted column names containing no "?".
						nParamStart = strbCondition.Length
						strbCondition &= " 전표.계정코드 like ?"
						strbCondition &= " or 전표.적요 like ?"
						strbCondition &= " or 전표.거래처코드 like ?"
						strbCondition &= " or 전표.비고 like ?"
						strbCondition &= " or 계정.계정명 like ?"
						' The vendor-name column is searched only when one is configured. The 거래처
						' alias exists only in that case (see 221).
						With g_작업환경.m_cls거래처마스터_필드정보
							If .거래처명 <> "" Then
								strbCondition &= " or 거래처." & .거래처명 & " like ?"
							End If
						End With
						strbCondition &= " or 종류.전표종류명 like ?"
						' The 상품 and 수불 aliases come from the joins at 253-266, which depend on
						' the same 품목포함검색 flag.
						If 검색조건.품목포함검색 Then
							With g_작업환경.m_cls상품마스터_필드정보
								If .상품코드 <> "" Then
									strbCondition &= " or 상품." & .상품코드 & " like ?"
								End If
								If .상품제조사 <> "" Then
									strbCondition &= " or 상품." & .상품제조사 & " like ?"
								End If
								If .상품모델명 <> "" Then
									strbCondition &= " or 상품." & .상품모델명 & " like ?"
								End If
								If .상품명 <> "" Then
									strbCondition &= " or 상품." & .상품명 & " like ?"
								End If
							End With
							strbCondition &= " or 수불.비고 like ?"
						End If
						' Every placeholder in the group gets the same word wrapped in % for a
						' contains-match. Example: 7 placeholders and the word "abc" add seven
						' copies of "%abc%".
						For Each chParam As Char In strbCondition.Substring(nParamStart)
							If chParam = "?"c Then lstConditionParams.Add("%" & 검색조건.strList검색어(ii) & "%")
						Next
						strbCondition &= ")"	'오류 수정을 위해 추가
					Next
				Else
					nParamStart = strbCondition.Length
					strbCondition &= " 전표.계정코드 like ?"
					strbCondition &= " or 전표.적요 like ?"
					strbCondition &= " or 전표.거래처코드 like ?"
					strbCondition &= " or 전표.비고 like ?"
					strbCondition &= " or 계정.계정명 like ?"
					With g_작업환경.m_cls거래처마스터_필드정보
						If .거래처명 <> "" Then
							strbCondition &= " or 거래처." & .거래처명 & " like ?"
						End If
					End With
					strbCondition &= " or 종류.전표종류명 like ?"
					If 검색조건.품목포함검색 Then
						With g_작업환경.m_cls상품마스터_필드정보
							If .상품코드 <> "" Then
								strbCondition &= " or 상품." & .상품코드 & " like ?"
							End If
							If .상품제조사 <> "" Then
								strbCondition &= " or 상품." & .상품제조사 & " like ?"
							End If
							If .상품모델명 <> "" Then
								strbCondition &= " or 상품." & .상품모델명 & " like ?"
							End If
							If .상품명 <> "" Then
								strbCondition &= " or 상품." & .상품명 & " like ?"
							End If
						End With
						strbCondition &= " or 수불.비고 like ?"
					End If
					For Each chParam As Char In strbCondition.Substring(nParamStart)
						If chParam = "?"c Then lstConditionParams.Add("%" & 검색조건.str검색어 & "%")
					Next
				End If

				' Closes the parenthesis opened at 91, around the whole keyword clause.
				strbCondition &= ")"	'오류 수정을 위해 추가
			End If

			' A 전표종류 of "" or "0" means all types.
			If 검색조건.전표종류 <> "" And 검색조건.전표종류 <> "0" Then
				If strWhere <> "" Then strWhere &= " and "
				strWhere &= " 전표.전표종류=?"
				lstWhereParams.Add(검색조건.전표종류)
			End If
			If strWhere <> "" Then strWhere &= " and "
			' 견적서 vouchers are excluded on every call. After this line strWhere is never empty, so
			' the later "and" checks always add "and".
			strWhere &= " (전표.전표종류 <>'" & cls전표종류.견적서 & "')"
			' Each payment filter that is selected requires a nonzero amount in that column.
			' Several selected filters combine with AND.
			If 검색조건.현금 Then
				If strWhere <> "" Then strWhere &= " and "
				strWhere &= " 전표.현금금액 <> 0"
			End If
			If 검색조건.은행 Then
				If strWhere <> "" Then strWhere &= " and "
				strWhere &= " 전표.은행금액 <> 0"
			End If
			If 검색조건.카드 Then
				If strWhere <> "" Then strWhere &= " and "
				strWhere &= " 전표.카드금액 <> 0"
			End If
			If 검색조건.어음 Then
				If strWhere <> "" Then strWhere &= " and "
				strWhere &= " 전표.어음금액 <> 0"
			End If
			If 검색조건.외상 Then
				If strWhere <> "" Then strWhere &= " and "
				strWhere &= " 전표.외상금액 <> 0"
			End If
			If 검색조건.str영업담당자 <> "" Then
				If strWhere <> "" Then strWhere &= " and "
				strWhere &= " 전표.고객담당자=?"
				lstWhereParams.Add(검색조건.str영업담당자)
			End If
			If strWhere <> "" Then strWhere &= " and "
			strWhere &= " 전표.폐기여부='" & strDeleted & "'"
			' The 미처리 filter applies only when both the environment flag and the search flag are
			' set.
			If g_작업환경.패치_전표_미처리여부 And 검색조건.b미처리여부 Then
				If strWhere <> "" Then strWhere &= " and "
				strWhere &= " 전표.미처리여부='1'"
			End If

			' The filtered rows are wrapped as a derived table, aliased 전표 again at 250. The outer
			' joins and conditions therefore see only rows that passed these filters.
			strWhere = "(SELECT 전표.* FROM " & TBLNAME_전표 & " 전표 WHERE " & strWhere & ")"
			If strbCondition <> "" Then
				strbCondition = " where (" & strbCondition & ")"
			End If

			Dim str거래처_fields, str거래처_from As String
			str거래처_fields = "" : str거래처_from = ""
			With g_작업환경.m_cls거래처마스터_필드정보
				If .거래처명 <> "" Then
					str거래처_fields = ",거래처." & .거래처명 & " as 거래처명"
					str거래처_from = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 전표.거래처코드=거래처." & .거래처코드
				Else
					' An empty 거래처명 column is still selected, so column 10's read of "거래처명" finds
					' it.
					str거래처_fields = ",'' as 거래처명"
				End If
			End With
			If g_작업환경.세금계산서_bEB사용여부 Then
				str거래처_fields &= ", bb.발행코드_PubCode as 발행코드, eb.전자문서발급상태_PubStatus as EB발행, eb.문서상태_Status as EB상태, eb.발행구분_PubType as 발행구분"
				str거래처_fields &= ", bb.등록일자 as 계산서등록일자, bb.등록번호 as 계산서등록번호"
				str거래처_fields &= ", eb.전송여부_nts as 전송여부, eb.취소사유_reason as 취소사유, eb.국세청승인번호_NTS_ISSUEID as 국세청승인번호"
				str거래처_from &= " left join " & cls계산서발행대장.TBLNAME_계산서발행대장 & " bb on 전표.거래일자=bb.거래일자 and 전표.전표번호=bb.전표번호"
				str거래처_from &= " left join " & cls세금계산서원장.TBLNAME_세금계산서원장 & " eb on bb.발행코드_PubCode=eb.발행코드_PubCode"
			Else
				' These placeholder columns carry the same aliases as the joined ones, so the row
				' code can read 발행구분, 계산서등록번호 and the rest in either mode. 계산서등록번호 is 0 here,
				' which blanks column 16.
				str거래처_fields &= ", '' as 발행코드, '' as EB발행, '' as EB상태, '' as 발행구분"
				str거래처_fields &= ", '' as 계산서등록일자, 0 as 계산서등록번호"
				str거래처_fields &= ", '' as 전송여부, '' as 취소사유, '' AS 국세청승인번호"
			End If

			' The outer WHERE text is saved before strbCondition is reused to build the full
			' SELECT.
			strSQL_FROM = strbCondition

			strbCondition = "select " '단가확인을 위해 추가
			' DISTINCT collapses repeated voucher rows that can come from the 수불/상품 or 원장 joins.
			If 검색조건.품목포함검색 Or 검색조건.b오류전표 Then
				strbCondition &= " distinct "
			End If
			strbCondition &= strOrderBy_fields
			strbCondition &= " 전표.*, 종류.전표종류명, 계정.계정명"
			strbCondition &= str거래처_fields

			strbCondition &= " from " & strWhere & " as 전표"
			strbCondition &= " left join " & cls전표종류.TBLNAME_전표종류 & " as 종류 on 전표.전표종류=종류.전표종류 "
			strbCondition &= " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on 전표.계정코드=계정.계정코드 "
			If 검색조건.품목포함검색 Then
				strbCondition &= " left join " & cls매입매출장.TBLNAME_매입매출장 & " 수불"
				strbCondition &= "    on 수불.자료종류='0' and 전표.거래일자=수불.거래일자 and 전표.전표번호=수불.전표번호"
			End If
			If 검색조건.품목포함검색 Then
				With g_작업환경.m_cls상품마스터_필드정보
					strbCondition &= " left join " & cls상품마스터.TBLNAME_상품마스터 & " 상품"
					If .상품코드 <> "" Then
						strbCondition &= "    on 수불.상품코드=상품." & .상품코드
					Else
						' "on 1=0" keeps the 상품 alias valid with no matches when no product-code
						' column is configured.
						strbCondition &= "    on 1=0"
					End If
				End With
			End If
			If 검색조건.b오류전표 Then
				strbCondition &= " left join " & cls거래처원장.TBLNAME_거래처원장 & " 원장"
				strbCondition &= "    on 원장.자료종류='0' and 전표.거래일자=원장.거래일자 and 전표.전표번호=원장.전표번호"
			End If
			strbCondition &= str거래처_from
			strbCondition &= strSQL_FROM
			' 오류전표 keeps vouchers with no matching 원장 row, except types '22' and '44'. "where" or
			' "and" is chosen by whether a keyword condition already opened a WHERE.
			If 검색조건.b오류전표 Then
				If strSQL_FROM = "" Then
					strbCondition &= " where"
				Else
					strbCondition &= " and"
				End If
				strbCondition &= " (원장.전표번호 is null and 전표.전표종류 not in ('22','44'))"
			End If
			strbCondition = strbCondition & " order by 전표.거래일자, 전표.전표번호" & strOrderBy_order

			cmdx.CommandText = strbCondition
			' The subquery's values go first, then the keyword values, matching the order of "?"
			' in the SQL text.
			cmdx.Parameters.Clear()
			For Each strParam As String In lstWhereParams
				cmdx.Parameters.AddWithValue("?", strParam)
			Next
			For Each strParam As String In lstConditionParams
				cmdx.Parameters.AddWithValue("?", strParam)
			Next
			odad.SelectCommand = cmdx
			Try
				odad.Fill(dt)
			Finally
				' Clearing in Finally keeps stale parameters off the shared command even when Fill
				' throws.
				cmdx.Parameters.Clear()
			End Try

			pb1.Minimum = 0
			pb1.Maximum = 100
			pb1.Value = 0

			d카드수수료 = 0
			d매출손익 = 0
			d카드매출손익 = 0
			' This factor is 1 + VAT rate. Example: a 10% rate gives 1.1, so a cost of 8000 counts
			' as 8800.
			d매출원가계산률 = (g_작업환경.d부가세율 + 100) / 100
			' Hiding the grid while thousands of cells are written avoids repainting after each
			' one.
			spread전표리스트.Visible = False
			nRowCount = dt.Rows.Count
			nRowIdx = 0
			For j = 0 To nRowCount - 1
				' The bar moves only when the rounded percentage is a multiple of LEN_사업장코드.
				' Example: 200 rows and j=50 give 25. With zero rows the loop body never runs, so
				' there is no division by zero.
				If CInt(j / nRowCount * 100) Mod LEN_사업장코드 = 0 Then
					pb1.Value = CInt(j / nRowCount * 100)
					System.Windows.Forms.Application.DoEvents()
				End If

				drx = dt.Rows(j)
				spread전표리스트.ActiveSheet.AddRows(nRowIdx, 1)

				' The cases below assume fixed column positions, so strFieldsArray must be ordered
				' to match them.
				For nCol = 0 To COL_COUNT - 1
					' Marking a column "B" routes its value through SetFormula instead of Text
					' (see 518).
					strcommand = "" : str필드명 = "C"
					Select Case nCol
						Case 0, 1
							strcommand = checknull(drx.Item(strFieldsArray(nCol)), "S")
							If strcommand = "Y" Then
								strcommand = "True"
							Else
								strcommand = "False"
							End If
							str필드명 = "B"
							Select Case nCol
								' For 매입 vouchers, column 1 ignores the stored flag. It shows True
								' only when an invoice registration number exists.
								Case 1
									If checknull(drx.Item("전표종류"), "S") = cls전표종류.매입 Then
										strcommand = "False"
										If CInt(checknull(drx.Item("계산서등록번호"), "N")) <> 0 Then
											strcommand = "True"
										End If
									End If
							End Select
						Case 2
							strcommand = checknull(drx.Item(strFieldsArray(nCol)), "S")
							str전송여부 = strcommand
							If strcommand <> "" Then
								' Status columns show "name=code". An empty code stays empty.
								strcommand = cls세금계산서원장.get전자문서발급상태명(strcommand) & "=" & strcommand
							End If
						Case 3
							strcommand = checknull(drx.Item(strFieldsArray(nCol)), "S")
							str전자문서상태 = strcommand
							If strcommand <> "" Then
								strcommand = cls세금계산서원장.get전자문서상태명(strcommand, checknull(drx.Item("발행구분"), "S")) & "=" & strcommand
							End If
							Select Case str전자문서상태
								' Status "99" also grays column 2 of the same row.
								Case "99"
									spread전표리스트.ActiveSheet.Cells(nRowIdx, 2).ForeColor = Color.LightGray
									spread전표리스트.ActiveSheet.Cells(nRowIdx, nCol).ForeColor = Color.LightGray
								Case "60", "65"
									spread전표리스트.ActiveSheet.Cells(nRowIdx, nCol).ForeColor = Color.Red
								Case "66"
									spread전표리스트.ActiveSheet.Cells(nRowIdx, nCol).ForeColor = Color.Magenta
								Case "50"
									spread전표리스트.ActiveSheet.Cells(nRowIdx, nCol).ForeColor = Color.Blue
								Case Else
									spread전표리스트.ActiveSheet.Cells(nRowIdx, nCol).ForeColor = Color.Black
							End Select
						Case 4
							strcommand = checknull(drx.Item(strFieldsArray(nCol)), "S")
							str국세청전송상태 = strcommand
							If strcommand <> "" Then
								strcommand = cls세금계산서원장.get국세청전송상태명(strcommand) & "=" & strcommand
							End If
							Select Case str국세청전송상태
								Case "30", "21"
									spread전표리스트.ActiveSheet.Cells(nRowIdx, nCol).ForeColor = Color.Blue
								Case "40"
									spread전표리스트.ActiveSheet.Cells(nRowIdx, nCol).ForeColor = Color.Red
								Case Else
									spread전표리스트.ActiveSheet.Cells(nRowIdx, nCol).ForeColor = Color.Black
							End Select
						Case 5, 7
							strcommand = checknull(drx.Item(strFieldsArray(nCol)), "S")
							If strcommand <> "" Then
								tmp_date = Date.Parse(strcommand)
								' Format "u" gives "yyyy-MM-dd HH:mm:ssZ". Dropping Z leaves a
								' sortable local date and time. Date.Parse uses the current
								' culture.
								strcommand = tmp_date.ToString("u").Replace("Z", "")
							End If
						Case 11
							strcommand = checknull(drx.Item(strFieldsArray(nCol)), "S")
							' A nonzero 이전전표번호 marks the voucher as revised, and its cell is
							' tinted.
							If CInt(drx.Item("이전전표번호")) <> 0 Then
								spread전표리스트.ActiveSheet.Cells(nRowIdx, nCol).BackColor = 색상_수정전표_배경
							End If
						Case 10
							strcommand = checknull(drx.Item("거래처명"), "S") & "=" & checknull(drx.Item(strFieldsArray(nCol)), "S")
						Case 13
							strcommand = checknull(drx.Item("전표종류명"), "S") & "=" & checknull(drx.Item(strFieldsArray(nCol)), "S")

							'색상변경
							Dim strtmp As String = Trim(checknull(drx.Item(strFieldsArray(nCol)), "S"))
							' Most types color the whole row. 재고조정 colors only this cell, and
							' types not listed keep the default colors.
							If strtmp = cls전표종류.입금 Then
								spread전표리스트.ActiveSheet.Rows(nRowIdx).ForeColor = 색상_입금전표_전경
							ElseIf strtmp = cls전표종류.출금 Then
								spread전표리스트.ActiveSheet.Rows(nRowIdx).ForeColor = 색상_출금전표_전경
							ElseIf strtmp = cls전표종류.대체 Then
								spread전표리스트.ActiveSheet.Rows(nRowIdx).ForeColor = 색상_대체전표_전경
								spread전표리스트.ActiveSheet.Rows(nRowIdx).BackColor = 색상_대체전표_배경
							ElseIf strtmp = cls전표종류.계좌이체 Then
								spread전표리스트.ActiveSheet.Rows(nRowIdx).ForeColor = 색상_계좌이체_전경
								spread전표리스트.ActiveSheet.Rows(nRowIdx).BackColor = 색상_계좌이체_배경
							ElseIf strtmp = cls전표종류.매입 Then
								spread전표리스트.ActiveSheet.Rows(nRowIdx).BackColor = 색상_매입전표_배경
							ElseIf strtmp = cls전표종류.재고조정 Then
								spread전표리스트.ActiveSheet.Cells(nRowIdx, nCol).BackColor = 색상_재고조정_배경
							ElseIf strtmp = cls전표종류.매출 OrElse strtmp = cls전표종류.AS선출고 Then
								spread전표리스트.ActiveSheet.Rows(nRowIdx).BackColor = 색상_매출전표_배경
							ElseIf strtmp = cls전표종류.판매수탁 OrElse strtmp = cls전표종류.데모수탁 Then
								spread전표리스트.ActiveSheet.Rows(nRowIdx).BackColor = 색상_수탁전표_배경
							ElseIf strtmp = cls전표종류.판매위탁 OrElse strtmp = cls전표종류.데모위탁 Then
								spread전표리스트.ActiveSheet.Rows(nRowIdx).BackColor = 색상_위탁전표_배경
							ElseIf strtmp = cls전표종류.재고이동 Then
								spread전표리스트.ActiveSheet.Rows(nRowIdx).ForeColor = 색상_재고이동_전경
								spread전표리스트.ActiveSheet.Rows(nRowIdx).BackColor = 색상_재고이동_배경
							ElseIf strtmp = cls전표종류.자체소모 Then
								spread전표리스트.ActiveSheet.Rows(nRowIdx).ForeColor = 색상_자체소모_전경
								spread전표리스트.ActiveSheet.Rows(nRowIdx).BackColor = 색상_자체소모_배경
							ElseIf strtmp = cls전표종류.정상품전환 Then
								spread전표리스트.ActiveSheet.Rows(nRowIdx).ForeColor = 색상_정상품전환_전경
								spread전표리스트.ActiveSheet.Rows(nRowIdx).BackColor = 색상_정상품전환_배경
							ElseIf strtmp = cls전표종류.AS입고 Then
								spread전표리스트.ActiveSheet.Rows(nRowIdx).ForeColor = 색상_AS입고_전경
								spread전표리스트.ActiveSheet.Rows(nRowIdx).BackColor = 색상_AS입고_배경
							ElseIf strtmp = cls전표종류.AS출고 Then
								spread전표리스트.ActiveSheet.Rows(nRowIdx).ForeColor = 색상_AS출고_전경
								spread전표리스트.ActiveSheet.Rows(nRowIdx).BackColor = 색상_AS출고_배경
							ElseIf strtmp = cls전표종류.AS교체 Then
								spread전표리스트.ActiveSheet.Rows(nRowIdx).ForeColor = 색상_AS교체_전경
								spread전표리스트.ActiveSheet.Rows(nRowIdx).BackColor = 색상_AS교체_배경
							ElseIf strtmp = cls전표종류.사업장입고 Then
								spread전표리스트.ActiveSheet.Rows(nRowIdx).ForeColor = 색상_사업장입고_전경
								spread전표리스트.ActiveSheet.Rows(nRowIdx).BackColor = 색상_사업장입고_배경
							ElseIf strtmp = cls전표종류.사업장출고 Then
								spread전표리스트.ActiveSheet.Rows(nRowIdx).ForeColor = 색상_사업장출고_전경
								spread전표리스트.ActiveSheet.Rows(nRowIdx).BackColor = 색상_사업장출고_배경
							End If
						Case 14
							strcommand = checknull(drx.Item("계정명"), "S")
							' A missing account name leaves the cell blank instead of showing
							' "=code".
							If strcommand <> "" Then
								strcommand &= "=" & checknull(drx.Item("계정코드"), "S")
							End If
						Case 19
							'금액 총계 계산
							d금액 = checknull(drx.Item(strFieldsArray(nCol)), "D")
							검색조건.d합계금액총계 += d금액

							' Each row's amount is added to 검색조건.d합계금액총계 before it is formatted.
							strcommand = format_internal(d금액)
						Case 17, 18	' 단가
							d금액 = checknull(drx.Item(strFieldsArray(nCol)), "D")
							strcommand = format_internal(d금액)
						Case 16
							strcommand = checknull(drx.Item("계산서등록일자"), "S")
							If strcommand <> "" Then
								tmp_date = Date.Parse(strcommand)
								strcommand = getStrDate2(tmp_date, False)
								i계산서등록번호 = checknull(drx.Item("계산서등록번호"), "N")
								' The number is zero-padded to 5 digits, so 37 becomes "00037". A
								' registration number of 0 blanks the whole cell.
								strcommand &= Format(i계산서등록번호, "00000")
								If i계산서등록번호 = 0 Then strcommand = ""
							End If
						Case 20
							strcommand = format_internal(checknull(drx.Item(strFieldsArray(nCol)), "D"))
						Case 21	'손익
							' The reset to 0 means non-sales rows leave this cell blank. It also
							' gives column 22 a clean value for the row.
							d매출손익 = 0
							Select Case checknull(drx.Item("전표종류"), "S")
								Case cls전표종류.매출, cls전표종류.AS선출고
									d매출손익 = checknull(drx.Item("합계금액"), "D")
									' When the row has no VAT rate but prices include VAT, the
									' total is grossed up by the VAT rate. If the VAT part is
									' exactly x.5, the integer part of di is used instead.
									' Example: 105 at 10% gives 10.5, so that branch is taken.
									If checknull(drx.Item("부가세율"), "D") = 0 And g_작업환경.b부가세포함단가 Then
										di = round_internal(d매출손익 * (g_작업환경.d부가세율 + 100) / 100)
										dde = d매출손익 * g_작업환경.d부가세율 / 100
										If dde - Fix(dde) = 0.5 Then
											d매출손익 = Fix(di)
										Else
											d매출손익 = CDbl(di)
										End If
									End If
									' Example: a total of 11000, a cost of 8000 and a factor of
									' 1.1 give 11000 - 8800 = 2200, shown in red.
									d매출손익 = d매출손익 - checknull(drx.Item("매출원가"), "D") * d매출원가계산률
									strcommand = format_internal(d매출손익)
									If d매출손익 > 0 Then
										spread전표리스트.ActiveSheet.Cells(nRowIdx, nCol).ForeColor = Color.Red
									ElseIf d매출손익 < 0 Then
										spread전표리스트.ActiveSheet.Cells(nRowIdx, nCol).ForeColor = Color.Blue
									Else
										spread전표리스트.ActiveSheet.Cells(nRowIdx, nCol).ForeColor = Color.Black
									End If
									검색조건.d매출손익합계 += d매출손익
							End Select
						Case 22
							' This uses d매출손익 from column 21 of the same row, so it relies on the
							' columns being visited in ascending order.
							d카드매출손익 = 0
							Select Case checknull(drx.Item("전표종류"), "S")
								Case cls전표종류.매출, cls전표종류.AS선출고
									d카드수수료 = checknull(drx.Item("카드수수료"), "D")
									' When no fee is stored, it is computed from the card amount
									' and rate. Example: 10000 at 2.5 gives 250.
									If d카드수수료 = 0 Then
										d카드수수료 = checknull(drx.Item("카드금액"), "D") * checknull(drx.Item("카드수수료율"), "D") / 100
									End If
									d카드매출손익 = d매출손익 - d카드수수료
									strcommand = format_internal(d카드매출손익)
									spread전표리스트.ActiveSheet.Cells(nRowIdx, nCol).ForeColor = Color.Blue
									검색조건.d카드매출손익합계 += d카드매출손익
							End Select
						Case 23		'카드수수료율_23
							strcommand = format_internal(checknull(drx.Item(strFieldsArray(nCol)), "D"))
						Case 24		'카드수수료_24
							strcommand = format_internal(checknull(drx.Item(strFieldsArray(nCol)), "D"))
						Case 25		'매출원가_25
							strcommand = format_internal(checknull(drx.Item(strFieldsArray(nCol)), "D"))
						Case 26		'판매마진_26
							strcommand = format_internal(checknull(drx.Item(strFieldsArray(nCol)), "D"))
						Case 27		'판매마진율_27
							strcommand = format_internal(checknull(drx.Item(strFieldsArray(nCol)), "D"))
						Case Else
							' Other columns copy their field as text. A blank field name leaves
							' the cell empty.
							If Trim(strFieldsArray(nCol)) <> "" Then
								strcommand = checknull(drx.Item(strFieldsArray(nCol)), "S")
							End If
					End Select
					If str필드명 = "B" Then
						spread전표리스트.ActiveSheet.SetFormula(nRowIdx, nCol, strcommand)
					Else
						spread전표리스트.ActiveSheet.Cells(nRowIdx, nCol).Text = strcommand
					End If
				Next

				nRowIdx += 1
			Next

			검색조건.n전표개수 = nRowCount
		Catch ex As Exception
			resetodbcCmd(cmdx, dr)
			disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
			bReturn = False
		End Try
		' These lines run after either path. The grid is re-enabled and shown even when the load
		' failed, and the function then returns False after disErrMsg has reported the error.
		resetodbcCmd(cmdx, dr)
		spread전표리스트.Enabled = True
		spread전표리스트.Visible = True
		Return bReturn
	End Function
#End Region

End Class
