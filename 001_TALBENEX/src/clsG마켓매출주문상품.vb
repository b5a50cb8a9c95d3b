''' <summary>
''' Holds one product line of a G마켓 sales order and reads and writes it through ODBC, keyed by order
''' number and product name. createDB테이블 creates the table. write레코드 first normalizes lengths with
''' validate레코드, then inserts or updates the row matching 주문번호 and 상품명. delete레코드 removes rows by
''' those two values. loadSpread reads the lines of the order in 검색조건_주문번호 into a FarPoint grid,
''' joined by product name to clsG마켓상품정보's table, with columns ordered by COL_LIST and strFieldList.
''' </summary>
Public Class clsG마켓매출주문상품

	Public scrid As String
	Public Const clsName As String = "G마켓매출주문상품"
	Public Shared TBLNAME_G마켓매출주문상품 As String = "G마켓매출주문상품"

	Public ID As Integer
	Public 주문번호 As String

	Public 상품명 As String
	Public 단가 As Double
	Public 수량 As Double
	Public 금액 As Double
	Public 부가세포함여부 As String

	''' <summary>
	''' Result-column names indexed by COL_LIST. Entry j is both the DataRow field read and the grid
	''' column filled in loadSpread, so both lists must keep the same order.
	''' </summary>
	Public strFieldList() As String = New String() {"매칭여부", "상품명", "수량", "단가", "금액", "상품코드", "부가세포함여부", "ID"}

	''' <summary>
	''' Must be set before calling loadSpread; it selects which order's lines are loaded.
	''' </summary>
	Public 검색조건_주문번호 As String
	''' <summary>
	''' loadSpread resets this to 0 at the start of each call and then sets it to the number of rows
	''' read.
	''' </summary>
	Public 검색결과_n자료개수 As Integer

	Public Enum COL_LIST
		매칭여부
		상품명
		수량
		단가
		금액
		상품코드
		부가세포함여부
		ID
		''' <summary>
		''' COUNT is 8, one past the last column index; loadSpread's colBound of 7 covers indexes 0
		''' through 7.
		''' </summary>
		COUNT
	End Enum
	''' <summary>
	''' Lengths passed to EStr by validate레코드; they equal the varchar(64), varchar(255) and char(1)
	''' widths in createDB테이블.
	''' </summary>
	Public Enum FLD_LEN
		주문번호 = 64 '각 판매처의 주문번호
		상품명 = 255
		부가세포함여부 = 1

	End Enum

	Public Sub New(Optional ByVal scr_id As String = "")
		scrid = scr_id
		initData()
	End Sub
	Public Sub initData()
		With Me
			.ID = 0
			.주문번호 = ""
			.상품명 = ""
			.단가 = 0.0
			.수량 = 1.0
			.금액 = 0.0
			.부가세포함여부 = "Y"
		End With
	End Sub
	''' <summary>
	''' Any exception from CREATE TABLE, such as the table already existing, yields False without a
	''' message; only a g_canDoQuery refusal shows one.
	''' </summary>
	Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
		Dim odbcCmd As System.Data.Odbc.OdbcCommand
		Dim odbcReader As System.Data.Odbc.OdbcDataReader

		Dim bResult As Boolean = True

		Try
			If (g_canDoQuery(scrid) = False) Then
				MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
				Return False
			End If

			Call cls데이터테이블.initFirst()

			setodbcCmd(odbcCmd, odbcReader)

			Dim sCreate As String

			sCreate = "CREATE TABLE " & TBLNAME_G마켓매출주문상품
			sCreate = sCreate & "("
			If (g_작업환경.DB종류 = "MYSQL") Then
				sCreate = sCreate & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
			Else
				sCreate = sCreate & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
			End If


			sCreate = sCreate & "주문번호           varchar(64) not NULL default '',"
			sCreate = sCreate & "상품명             varchar(255) not NULL default '',"

			' No comma follows these column names in the literal, so the statement parses only if
			' g_strFloat supplies the type together with its own trailing separator.
			sCreate = sCreate & "수량               " & g_strFloat
			sCreate = sCreate & "단가               " & g_strFloat
			sCreate = sCreate & "금액               " & g_strFloat
			sCreate = sCreate & "부가세포함여부     char(1) null default 'Y',"

			' ID is part of the primary key, so the database itself allows several rows with the
			' same 주문번호 and 상품명; write레코드 does the duplicate check.
			sCreate = sCreate & "constraint p1_G마켓매출주문상품 primary key (주문번호, 상품명, ID),"
			sCreate = sCreate & "constraint u1_G마켓매출주문상품 unique (id)"

			sCreate = sCreate & ") " & g_strCHARSET
			odbcCmd.CommandText = sCreate
			odbcCmd.ExecuteNonQuery()

		Catch ex As Exception
			bResult = False
		End Try

		resetodbcCmd(odbcCmd, odbcReader)
		Return bResult
	End Function

	''' <summary>
	''' Runs at the start of write레코드, so the values searched for and the values written are the
	''' same normalized strings.
	''' </summary>
	Public Sub validate레코드()
		With Me
			.주문번호 = EStr(.주문번호, FLD_LEN.주문번호)
			.상품명 = EStr(.상품명, FLD_LEN.상품명)
			.부가세포함여부 = EStr(.부가세포함여부, FLD_LEN.부가세포함여부)
		End With
	End Sub
	''' <summary>
	''' b중복오류표시 matters only for 추가: True reports an existing line as an error, while False skips
	''' the write and still returns True.
	''' </summary>
	Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
		Dim bResult As Boolean = False
		Dim bExist As Boolean = False

		Dim odbcCmd As System.Data.Odbc.OdbcCommand
		Dim odbcReader As System.Data.Odbc.OdbcDataReader

		Try
			validate레코드()

			setodbcCmd(odbcCmd, odbcReader)
			Dim strSQL As String

			strSQL = "SELECT 상품명 FROM " & TBLNAME_G마켓매출주문상품
			strSQL = strSQL & " WHERE 주문번호=?"
			strSQL = strSQL & " and 상품명=?"

			odbcCmd.CommandText = strSQL
			odbcCmd.Parameters.Clear()
			odbcCmd.Parameters.AddWithValue("?", 주문번호 & "")
			odbcCmd.Parameters.AddWithValue("?", 상품명 & "")
			odbcReader = odbcCmd.ExecuteReader()

			'존재여부 검사
			bExist = True
			' bExist ends True only when no line with this order number and product name exists,
			' which selects INSERT below.
			If (odbcReader.HasRows = True) Then
				bExist = False
			End If
			odbcReader.Close()

			'기록방법 추가시 거래처 검사
			If (str기록방법 = cls기록종류.추가 And bExist = False) Then

				If (b중복오류표시) Then
					Throw New Exception("주문번호[" & 주문번호 & "], 상품명 [" & 상품명 & "]이 이미 존재하여" & ControlChars.CrLf & "자료를 추가할 수 없습니다")
				Else
					bResult = True
					' Exit Try jumps past the write, leaving bResult True and the existing row
					' untouched.
					Exit Try
				End If
			End If

			odbcCmd.Parameters.Clear()
			If (bExist = True) Then
				strSQL = "INSERT INTO " & TBLNAME_G마켓매출주문상품
				strSQL = strSQL & "(주문번호, 상품명, 수량, 단가, 금액, 부가세포함여부"
				strSQL = strSQL & ")"
				strSQL = strSQL & " VALUES ("
				strSQL = strSQL & "?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ")"

				odbcCmd.Parameters.AddWithValue("?", 주문번호 & "")
				odbcCmd.Parameters.AddWithValue("?", 상품명 & "")
				odbcCmd.Parameters.AddWithValue("?", 수량)
				odbcCmd.Parameters.AddWithValue("?", 단가)
				odbcCmd.Parameters.AddWithValue("?", 금액)
				odbcCmd.Parameters.AddWithValue("?", 부가세포함여부 & "")
			Else
				' The UPDATE matches on 주문번호 and 상품명 only, so every row that shares those values
				' receives the new amounts.
				strSQL = "UPDATE " & TBLNAME_G마켓매출주문상품
				strSQL = strSQL & " SET"
				strSQL = strSQL & " 수량=?"
				strSQL = strSQL & ",단가=?"
				strSQL = strSQL & ",금액=?"
				strSQL = strSQL & ",부가세포함여부=?"

				strSQL = strSQL & " WHERE 주문번호=?"
				strSQL = strSQL & " and 상품명=?"

				odbcCmd.Parameters.AddWithValue("?", 수량)
				odbcCmd.Parameters.AddWithValue("?", 단가)
				odbcCmd.Parameters.AddWithValue("?", 금액)
				odbcCmd.Parameters.AddWithValue("?", 부가세포함여부 & "")
				odbcCmd.Parameters.AddWithValue("?", 주문번호 & "")
				odbcCmd.Parameters.AddWithValue("?", 상품명 & "")
			End If

			With odbcCmd
				.CommandText = strSQL
				.ExecuteNonQuery()
			End With
			bResult = True

		Catch ex As Exception
			resetodbcCmd(odbcCmd, odbcReader)
			bResult = False
			disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
		End Try

		resetodbcCmd(odbcCmd, odbcReader)

		Return bResult
	End Function

	''' <summary>
	''' Deletes by the arguments, not by this object's fields, and removes every row with that order
	''' number and product name.
	''' </summary>
	Public Function delete레코드(ByVal str주문번호 As String, ByVal str상품명 As String) As Boolean
		Dim bResult As Boolean = False

		Dim odbcCmd As System.Data.Odbc.OdbcCommand
		Dim odbcReader As System.Data.Odbc.OdbcDataReader

		Try
			setodbcCmd(odbcCmd, odbcReader)
			Dim strSQL As String

			strSQL = "DELETE FROM " & TBLNAME_G마켓매출주문상품
			strSQL = strSQL & " WHERE 주문번호=?"
			strSQL = strSQL & " and 상품명=?"

			odbcCmd.CommandText = strSQL
			odbcCmd.Parameters.Clear()
			odbcCmd.Parameters.AddWithValue("?", str주문번호 & "")
			odbcCmd.Parameters.AddWithValue("?", str상품명 & "")
			odbcCmd.ExecuteNonQuery()

			bResult = True

		Catch ex As Exception
			resetodbcCmd(odbcCmd, odbcReader)
			bResult = False
			disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
		End Try

		resetodbcCmd(odbcCmd, odbcReader)
		Return bResult
	End Function

	''' <summary>
	''' On any failure it shows disErrMsg and returns False; in that case the grid may hold a
	''' partial result.
	''' </summary>
	Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
		Dim bResult As Boolean = False

		Dim odbcAdapter As New System.Data.Odbc.OdbcDataAdapter

		Dim odbcCmd As System.Data.Odbc.OdbcCommand
		Dim odbcReader As System.Data.Odbc.OdbcDataReader

		Try
			Dim strSQL As String
			Dim dataRow As System.Data.DataRow
			Dim dataTable As New System.Data.DataTable

			Dim str_val As String
			Dim n As Integer

			Const colBound = 7

			Dim i As Integer
			Dim nrows As Integer

			setodbcCmd(odbcCmd, odbcReader)
			검색결과_n자료개수 = 0

			With spread
				' Clearing the sheet first means an empty result leaves zero rows instead of lines
				' from an earlier load.
				.ActiveSheet.RowCount = 0

				' The LEFT JOIN keeps lines that have no product record, leaving 상품코드 and 매칭여부
				' null. It also repeats a line once for each product row with the same 상품명.
				strSQL = "SELECT A.*, B.상품코드, B.매칭여부 FROM " & TBLNAME_G마켓매출주문상품 & " A"
				strSQL = strSQL & " LEFT JOIN " & clsG마켓상품정보.TBLNAME_G마켓상품정보 & " B"
				strSQL = strSQL & " ON A.상품명=B.상품명"
				strSQL = strSQL & " WHERE A.주문번호=?"
				strSQL = strSQL & " ORDER BY A.ID"

				odbcCmd.CommandText = strSQL
				odbcCmd.Parameters.Clear()
				odbcCmd.Parameters.AddWithValue("?", 검색조건_주문번호 & "")
				odbcAdapter.SelectCommand = odbcCmd
				odbcAdapter.Fill(dataTable)

				nrows = dataTable.Rows.Count
				검색결과_n자료개수 = nrows
				With .ActiveSheet
					.RowCount = nrows
					n = 0
					For i = 0 To nrows - 1
						dataRow = dataTable.Rows(i)
						If (n >= .RowCount) Then
							.AddRows(n, 1)
						End If

						For j As Integer = 0 To colBound
							str_val = ""
							Select Case j
								Case COL_LIST.상품명
									If (strFieldList(j) <> "") Then
										str_val = cls공통.checknull(dataRow(strFieldList(j)), "S")

										Select Case str_val
											' These three names turn the whole grid row green; the
											' cell text is still the name itself.
											Case "운반비", "추가금", "적립금"
												.Rows(n).ForeColor = Color.Green
										End Select
									End If

								' After trimming and upper-casing, any value other than Y becomes
								' False. The string goes into Formula here and then into Text
								' below.
								Case COL_LIST.부가세포함여부, COL_LIST.매칭여부
									str_val = Trim(cls공통.checknull(dataRow(strFieldList(j)), "S"))
									If (str_val.ToUpper = "Y") Then
										str_val = "True"
									Else
										str_val = "False"
									End If
									.Cells(n, j).Formula = str_val
								Case COL_LIST.수량
									' Numbers are read with checknull mode D, and each is
									' formatted by its own cls작업환경 routine.
									str_val = cls작업환경.format_internal_qty(cls공통.checknull(dataRow(strFieldList(j)), "D"))
								Case COL_LIST.단가
									str_val = cls작업환경.format_internal_price(cls공통.checknull(dataRow(strFieldList(j)), "D"))
								Case COL_LIST.금액
									str_val = cls작업환경.format_internal(cls공통.checknull(dataRow(strFieldList(j)), "D"))
								' 상품코드 and ID fall through to this branch and are copied as plain
								' text.
								Case Else
									If (strFieldList(j) <> "") Then
										str_val = cls공통.checknull(dataRow(strFieldList(j)), "S")
									End If
							End Select
							.Cells(n, j).Text = str_val
						Next

						n += 1
					Next

				End With
				dataTable.Clear()


			End With
			bResult = True

		Catch ex As Exception
			resetodbcCmd(odbcCmd, odbcReader)
			disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
		End Try

		resetodbcCmd(odbcCmd, odbcReader)

		Return bResult
	End Function
	Private Sub assignToSaleItem(ByRef sale_item As clsSaleItem)

	End Sub

End Class
