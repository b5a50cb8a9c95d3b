' Reads and writes lines of a sale in the sale_item table over ODBC, each line keyed by sale_date,
' sale_no and ser_no. Every database method brackets its work with setodbcCmd and resetodbcCmd,
' binds sale_date, item_code and remarks through positional ? parameters, and inlines numbers into
' the SQL text. loadSpread상품리스트 fills an FpSpread grid with one sale's lines joined to the product
' and category tables, can register unknown products inside a transaction, and can expand
' assemblies into component rows. write레코드 inserts or updates one line, and updateItemCode
' repoints one line's product.
Imports System
Imports System.Data
Imports System.Data.Odbc
Imports FarPoint.Win.Spread


Public Class clsSaleItem

	Public Const clsName As String = "SaleItem"
	''' <summary>
	''' Shared, so each New call replaces it for every instance. loadSpread상품리스트 passes it to the
	''' product and assembly helpers it creates.
	''' </summary>
	Public Shared scrid As String
	Public Shared TBLNAME_sale_item As String = "sale_item"
    
	Public sale_date As String
	Public sale_no As Integer
	Public ser_no As Integer
	Public item_code As String
	Public qty As Decimal
	Public cost As Decimal
	Public amt As Decimal
	Public vat As Decimal
	Public remarks As String
	''' <summary>
	''' These two fields are not columns of sale_item, since neither the CREATE TABLE statement nor
	''' write레코드 includes them.
	''' </summary>
	Public 상품매입가격 As Decimal
	Public 상품매출원가 As Decimal
    
	''' <summary>
	''' Sets the shared screen ID, then clears the key and data fields through initAll.
	''' </summary>
	Sub New(Optional ByVal scr_id As String = "")
		scrid = scr_id
		initAll()
	End Sub

	Public Sub initAll()
		initKey()
		initData()
	End Sub

	''' <summary>
	''' A ser_no of 0 is what write레코드 treats as a new line that needs the next number.
	''' </summary>
	Public Sub initKey()
		With Me
			.sale_date = ""
			.sale_no = 0
			.ser_no = 0
		End With
	End Sub

	Public Sub initData()
		With Me
			.item_code = ""
			.qty = 0
			.cost = 0
			.amt = 0
			.vat = 0
			.remarks = ""
			.상품매입가격 = 0
			.상품매출원가 = 0
		End With
	End Sub

	''' <summary>
	''' Shared. When g_canDoQuery refuses, it shows a message and returns False before any command
	''' is set up. Past that check it always returns True, because any exception from building or
	''' executing the statement is caught and ignored.
	''' </summary>
	Public Shared Function create_sale_item(ByVal scrid As String) As Boolean
		Dim bRet As Boolean = True
		Dim cmd As OdbcCommand
		Dim dr As OdbcDataReader
        
		Try
			If g_canDoQuery(scrid) = False Then
				MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
				Return False
			End If

			Call setodbcCmd(cmd, dr)
            
			Dim sql As String
            
			sql = "CREATE TABLE " & TBLNAME_sale_item
			sql = sql & "("
			sql = sql & "business_place varchar(10) null,"
			sql = sql & "sale_date      char (8) NOT NULL ,"
			sql = sql & "sale_no        int NOT NULL ,"
			sql = sql & "ser_no         smallint NOT NULL ,"
			sql = sql & "item_code      varchar (128) NULL ,"
			' No comma is added after g_strFloatQty or g_strFloat, so those strings must carry
			' both the column type and the trailing separator for the statement to parse.
			sql = sql & "qty            " & g_strFloatQty
			sql = sql & "cost           " & g_strFloat
			sql = sql & "amt            " & g_strFloat
			sql = sql & "vat            " & g_strFloat
			sql = sql & "remarks        varchar (255) NULL, "
			' The composite key lets each sale, identified by (sale_date, sale_no), hold lines
			' numbered by ser_no. write레코드 relies on this key to choose between insert and update.
			sql = sql & " CONSTRAINT pk_sale_item PRIMARY KEY (sale_date, sale_no, ser_no)"
			sql = sql & ") " & g_strCHARSET
			cmd.CommandText = sql
			cmd.ExecuteNonQuery()
		Catch ex As Exception

		End Try
		Call resetodbcCmd(cmd, dr)

		Return bRet
	End Function
    
	''' <summary>
	''' Replaces the grid contents with one sale's lines, writing column col from the query column
	''' named strFieldArray(col), except for the special columns handled below. Returns True after
	''' all rows load. Returns False when a product registration or code update fails, in which case
	''' the transaction is rolled back and the remaining rows are skipped. On any other exception it
	''' resets the command and throws a new Exception carrying the original's full text.
	''' </summary>
	Public Function loadSpread상품리스트(ByRef spread상품리스트 As FpSpread, ByRef strFieldArray() As String _
                , ByVal col_count As Integer _
                , ByVal 거래일자 As String, ByVal 매출번호 As Integer, Optional ByVal b폐기여부 As Boolean = False) As Boolean

		Dim cls상품 As New cls상품마스터(scrid)
		Dim cls조립품 As cls조립품정보 = Nothing
		' The assembly helper exists only while this setting is on, and the expansion block
		' further down checks the same setting before using it.
		If g_작업환경.매출일괄처리_조립품_부품자동추가여부 = True Then
			cls조립품 = New cls조립품정보(scrid)
		End If

		Dim cmd As OdbcCommand
		Dim dr As OdbcDataReader
		Dim da As New OdbcDataAdapter
		Dim dt As New DataTable
		Dim row As DataRow
		Dim bRet As Boolean = False
		Dim col As Integer
		Dim sValue As String
		Dim sql, sale조인테이블명 As String
		Dim row_index As Integer
		Dim i As Integer
		Dim b폐기 As String = "N"

		If b폐기여부 = True Then
			b폐기 = "Y"
		End If

		Try
			spread상품리스트.ActiveSheet.RowCount = 0

			Call setodbcCmd(cmd, dr)

			sql = "SELECT 입출.*"
            
			' Each product column comes from the configured master field mapping. An unmapped
			' field is selected as an empty string under the same alias, so the result always has
			' 상품분류코드, 상품분류명, 상품제조사, 상품모델명, 상품명, 상품규격 and 상품단위.
			With g_작업환경.m_cls상품마스터_필드정보

				'/* 상품분류코드. */
				If .상품분류코드 <> "" Then
					sql &= ", 상품." & .상품분류코드 & " AS 상품분류코드"
					With g_작업환경.m_cls상품분류_필드정보
						If (.분류코드 <> "" And .분류명 <> "") Then
							sql &= ", 분류." & .분류명
							' A column already named 상품분류명 needs no alias.
							If (.분류명 <> "상품분류명") Then
								sql &= " as 상품분류명"
							End If
						Else
							sql &= ", '' as 상품분류명"
						End If
					End With
				Else
					sql &= ", '' as 상품분류코드"
					sql &= ", '' as 상품분류명"
				End If

				'/*  상품제조사, 상품모델명. */
				If .상품제조사 <> "" Then
					sql &= ", 상품." & .상품제조사 & " AS 상품제조사"
				Else
					sql &= ", '' as 상품제조사"
				End If
                
				If .상품모델명 <> "" Then
					sql &= ", 상품." & .상품모델명 & " AS 상품모델명"
				Else
					sql &= ", '' as 상품모델명"
				End If

				'/* 상품명. */
				sql &= ", 입출.item_code AS 상품코드"
                
				If .상품명 <> "" Then
					sql &= ", 상품." & .상품명 & " as 상품명"
				Else
					sql &= ", '' as 상품명"
				End If
                
				If .상품규격 <> "" Then
					sql &= ", 상품." & .상품규격 & " as 상품규격"
				Else
					sql &= ", '' as 상품규격"
				End If
                
				If .상품단위 <> "" Then
					sql &= ", 상품." & .상품단위 & " as 상품단위"
				Else
					sql &= ", '' as 상품단위"
				End If

				' The subquery restricts rows to one sale: sale_date is the single ? parameter and
				' sale_no is inlined as an integer.
				sale조인테이블명 = "(SELECT * FROM " & clsSaleItem.TBLNAME_sale_item _
                    & " WHERE sale_date=?" _
                    & " AND sale_no=" & 매출번호 & ")"

				sql &= " FROM " & sale조인테이블명 & " as 입출"

				' A left join keeps sale lines whose item_code has no master record; their product
				' columns come back without values.
				sql &= " left join " & cls상품마스터.TBLNAME_상품마스터 & " as 상품 on 입출.item_code=상품." & .상품코드 & ""


				Dim s상품분류코드 As String
				If .상품분류코드 <> "" Then
					s상품분류코드 = .상품분류코드
					With g_작업환경.m_cls상품분류_필드정보
						If .분류코드 <> "" Then
							' The category join is added only when both the product's category
							' field and the category code field are mapped.
							sql &= " left join " & cls상품분류.TBLNAME_상품분류 & " 분류 on 상품." & s상품분류코드 & "=분류." & .분류코드
						End If
					End With
				End If
			End With
            
			sql &= " order by 입출.sale_no, 입출.ser_no"
            
			cmd.CommandText = sql
			cmd.Parameters.Clear()
			' The single ? is the sale_date in the subquery, and a Nothing date is bound as an
			' empty string.
			cmd.Parameters.AddWithValue("sale_date", If(거래일자, ""))
			da.SelectCommand = cmd

			dt.Clear()
			da.Fill(dt)

			Dim row_count As Integer = dt.Rows.Count
			row_index = 0

			Me.상품매출원가 = 0
			For i = 0 To row_count - 1
				row = dt.Rows(i)
				' Set when this row's product is re-registered. The column loop reaches column 5
				' before 6, 7 and 14, so the flag stops the query text from overwriting the values
				' written there by SetValue.
				Dim b상품재등록 As Boolean = False

				spread상품리스트.ActiveSheet.Rows.Add(row_index, 1)

				For col = 0 To col_count - 1
					sValue = ""

					Select Case col
						' Falls back to the category code when no name is found, writing the code
						' twice, so code A01 becomes A01(A01).
						Case 2 '상품분류명
							sValue = cls공통.checknull(row(strFieldArray(col)), "S")
							If sValue = "" Then
								'/* 상품분류명이 없으면, 상품분류코드를 사용한다. */
								sValue = cls공통.checknull(row.Item("상품분류코드"), "S")
								If sValue <> "" Then
                                    sValue = sValue & "(" & sValue & ")"
								End If
							End If

						Case 14 '/* 상품코드. */
							sValue = cls공통.checknull(row(strFieldArray(col)), "S")
							' baesong is shown as 배송료 only when one of the two auto-registration
							' settings is on.
							If (sValue = "baesong" And (g_작업환경.매출일괄처리_신규품목_자동등록여부 Or g_작업환경.매출일괄처리_신규품목분류_자동등록여부)) Then
								'/* 매출일괄처리 화면에서 저장하는 경우. */
								sValue = "배송료"
							End If
						Case 5 '/* 상품명. */
							sValue = cls공통.checknull(row(strFieldArray(col)), "S")

							' An empty name with auto-registration on causes the line's product to
							' be registered now, under the code taken from 상품코드.
							If (sValue = "" And g_작업환경.매출일괄처리_신규품목_자동등록여부 = True) Then
								'/* 상품코드가 없지만, 매출일괄처리시에 자동으로 등록할 수 있는 설정. */
								sValue = cls공통.checknull(row.Item("상품코드"), "S")

								Select Case sValue
									' Delivery charges use a fixed code: baesong is stored as 배송료,
									' and the product is named 운반비(배송료) with purchase price 0 and
									' the line's cost as its retail price. Its VAT-included flag
									' follows b부가세포함매입단가.
									Case "baesong", "배송료", "운반비"
										'/* 배송료와 운반비는 고정된 상품코드를 사용하여, 등록 및 변경한다. */
										If sValue = "baesong" Then
                                            sValue = "배송료"
										End If

                                        With cls상품
                                            .initData()
                                            .상품코드 = sValue
                                            .상품명 = "운반비(배송료)"
                                            .매입가격 = 0
											.매입가격세액포함여부 = "Y"
                                            If g_작업환경.b부가세포함매입단가 = False Then
                                                .매입가격세액포함여부 = "N"
                                            End If
                                            .상품소매출가격 = cls공통.checknull(row("cost"), "D")

                                            ' Each registration runs in its own transaction. On
                                            ' failure it is rolled back and control jumps to
                                            ' rollback, so loading stops there with False while
                                            ' the rows already added stay in the grid.
                                            Call beginTrans()
                                            If .write상품마스터레코드(cls상품, cls기록종류.추가, False, True, False, True) = False Then
                                                Call rollbackTrans()
                                                GoTo rollback
                                            End If
                                            Call commitTrans()
                                            sValue = .상품명


                                        End With
							
								Case Else
								
									With cls상품
                                        .initData()
										.상품코드 = sValue
										.read레코드_가져오기(True)

										Call beginTrans()

										If .write상품마스터레코드(cls상품, cls기록종류.추가, False, True, False, True) = False Then
											Call rollbackTrans()
											GoTo rollback
										End If

                                        ' When the registered product's code differs from the
                                        ' line's stored item_code, the line is repointed inside
                                        ' the same transaction, so the product and the line change
                                        ' commit or roll back together.
                                        If cls공통.checknull(row("item_code"), "S") <> .상품코드 Then
											Dim cls매출 As New clsSaleItem(scrid)
											cls매출.sale_date = cls공통.checknull(row("sale_date"), "S")
											cls매출.sale_no = cls공통.checknull(row("sale_no"), "S")
											cls매출.ser_no = cls공통.checknull(row("ser_no"), "S")
											cls매출.item_code = .상품코드
                                            If cls매출.updateItemCode(scrid) = False Then
                                                Call rollbackTrans()
                                                GoTo rollback
                                            End If
                                        End If
                                        Call commitTrans()


                                        ' The loop has already passed columns 2–4, so these values
                                        ' stay. Columns 6, 7 and 14 come later and are protected
                                        ' by b상품재등록.
                                        spread상품리스트.ActiveSheet.SetValue(row_index, 2, .상품분류명)
                                        spread상품리스트.ActiveSheet.SetValue(row_index, 3, .상품제조사)
                                        spread상품리스트.ActiveSheet.SetValue(row_index, 4, .상품모델명) 
                                        spread상품리스트.ActiveSheet.SetValue(row_index, 6, .상품규격)
										spread상품리스트.ActiveSheet.SetValue(row_index, 7, .상품단위)
                                        spread상품리스트.ActiveSheet.SetValue(row_index, 14, .상품코드)
                                        b상품재등록 = True
                                        
										sValue = .상품명
									End With
							End Select
						End If

						' Numeric columns go through the internal formatters. Column 12 adds amt
						' and vat as Double, so 1000 + 100 is formatted as 1100.
						Case 8 '/* 수량. */
							sValue = cls작업환경.format_internal_qty(cls공통.checknull(row(strFieldArray(col)), "D"))
						Case 9 '/* 단가. */
							sValue = cls작업환경.format_internal_price(cls공통.checknull(row(strFieldArray(col)), "D"))
						Case 10 '/* 금액. */
							sValue = cls작업환경.format_internal(cls공통.checknull(row(strFieldArray(col)), "D"))
						Case 11 '/* 부가세. */
							sValue = cls작업환경.format_internal(cls공통.checknull(row(strFieldArray(col)), "D"))
						Case 12 '/* 금액 + 부가세. */
                            sValue = cls작업환경.format_internal(CDbl(cls공통.checknull(row.Item("amt"), "D")) + CDbl(cls공통.checknull(row.Item("vat"), "D")))
                            
                        Case Else
                            ' Any other column is left blank when strFieldArray has no name for
                            ' it.
                            If strFieldArray(col) <> "" Then
								sValue = cls공통.checknull(row(strFieldArray(col)), "S")
							End If
					End Select

					If Not (b상품재등록 And (col = 6 Or col = 7 Or col = 14)) Then
						spread상품리스트.ActiveSheet.Cells(row_index, col).Text = sValue
					End If
				Next

				If g_작업환경.매출일괄처리_조립품_부품자동추가여부 = True Then

                    ' The assembly quantity is read back from the grid's column 8, which this row
                    ' has already filled.
                    Dim tmp_qty As Double = cls공통.checknull(spread상품리스트.ActiveSheet.GetValue(row_index, 8), "D")

					Dim s조립품_부품명칭 As New ArrayList, d조립품_부품수량 As New ArrayList
					Dim d부품수량배수 As Double = 1
					Dim rowIndex_org As Integer

					' The lookup uses the line's stored product code, not a code changed by
					' re-registration above.
					cls조립품.조립품코드 = cls공통.checknull(row.Item("상품코드"), "S")

					'/* 조립품 코드로 부품 목록 조회. */
					If cls조립품.load부품목록(s조립품_부품명칭, d조립품_부품수량) = True Then

						'/* 최초 스프레드 줄 index를 저장함. */
						rowIndex_org = row_index

						'/* 조립품 하위 부품 개수만큼 행 추가. */
						Dim sheet As FarPoint.Win.Spread.SheetView
						' Component rows go directly after the assembly row. row_index ends on the
						' last component, so the increment after this block moves past all of
						' them.
						For index As Integer = 0 To s조립품_부품명칭.Count - 1
							row_index = row_index + 1

							sheet = spread상품리스트.ActiveSheet

							'/* 스프레드에서 조립품 다음에 부품을 추가하기 때문에,
							'    먼저 다음 줄 삽입공간 필요. */
							If row_index >= sheet.RowCount Then
								' A row is added only when row_index is at or past RowCount;
								' otherwise the existing row at that index is overwritten.
								sheet.AddRows(row_index, 1)
							End If

							'/* 스프레드 column의 수만큼 반복. */
							For col = 0 To col_count - 1

								'/* 스프레드에 조립품의 상위 데이타 복사. */
								sheet.SetValue(row_index, col, sheet.GetValue(rowIndex_org, col))
							Next

							'/* 상품 테이블에서 조립품 부품 코드에 해당되는 데이타 조회. */
							cls상품.상품코드 = s조립품_부품명칭.Item(index)
							' An unknown component stops the expansion for this assembly, leaving
							' the row just added as a copy of the assembly row.
							If cls상품.read레코드(True) = False Then
								Exit For
							End If

							sheet.SetValue(row_index, 2, cls상품.상품분류명)
							sheet.SetValue(row_index, 3, cls상품.상품제조사)
                            sheet.SetValue(row_index, 4, cls상품.상품모델명)
                            sheet.SetValue(row_index, 5, cls상품.상품명)
                            sheet.SetValue(row_index, 6, cls상품.상품규격)
                            sheet.SetValue(row_index, 7, cls상품.상품단위)
                            
                            ' The component quantity multiplies the assembly quantity, so 3
                            ' assemblies needing 2 of a part give 6.
                            d부품수량배수 = cls공통.checknull(d조립품_부품수량.Item(index), "D")

							'/* 거래수량에 계산 후 스프레드에 출력. */
                            sheet.SetValue(row_index, 8, cls작업환경.format_internal_qty(tmp_qty * d부품수량배수)) '/* 거래수량.
                            ' Component rows carry zero price, amount, VAT and total; column 13
                            ' marks them with /조립부품 and they are coloured green.
                            sheet.SetValue(row_index, 9, 0) '/* 단가.
                            sheet.SetValue(row_index, 10, 0) '/* 금액.
                            sheet.SetValue(row_index, 11, 0) '/* 부가세.
                            sheet.SetValue(row_index, 12, 0) '/* 거래합계.
                            sheet.SetValue(row_index, 13, "/조립부품")

                            sheet.SetValue(row_index, 14, cls상품.상품코드) '/* 상품코드.

							sheet.Rows(row_index).ForeColor = Drawing.Color.Green

							sheet = Nothing
						Next
					End If
				End If
				
				row_index = row_index + 1
			Next

			bRet = True
		Catch ex As Exception

			bRet = False

			Call resetodbcCmd(cmd, dr)

			' The new Exception keeps the original type and stack trace only as text in its
			' message.
			Throw New Exception(ex.ToString)
		End Try

' Reached both after the last row and from a failed registration; bRet is True only on the first
' path.
rollback:

		Call resetodbcCmd(cmd, dr)

		Return bRet

    End Function

    '/*
    '    @brief  : write레코드
    '    @param  : scrid - 화면ID
    '    @return : 
    '*/
    Public Function write레코드(ByVal scrid As String) As Boolean

		' Inserts or updates this line. A ser_no of 0 means a new line numbered after the sale's
		' highest ser_no. A non-zero ser_no is inserted when no such line exists and updated
		' otherwise. On any exception it shows disErrMsg and returns False.
		Dim bRet As Boolean = False
		Dim da As New OdbcDataAdapter
		Dim ds As New DataSet
		Dim row As DataRow
		Dim cmd As OdbcCommand
		Dim dr As OdbcDataReader
		Dim bIns As Boolean = False
		Dim sql As String

		Try
			Call setodbcCmd(cmd, dr)

			bIns = False


			If Me.ser_no = 0 Then
				bIns = True

                sql = "SELECT MAX(ser_no) AS MAX_SER_NO FROM " & TBLNAME_sale_item
                sql = sql & " WHERE sale_date=?"
                sql = sql & " AND sale_no=" & sale_no
				cmd.CommandText = sql
				cmd.Parameters.Clear()
				cmd.Parameters.AddWithValue("sale_date", If(sale_date, ""))
                da.SelectCommand = cmd

                ds.Clear()
                da.Fill(ds, TBLNAME_sale_item)

                Me.ser_no = 1
                If Not ds.Tables.Item(TBLNAME_sale_item) Is Nothing Then
                    If ds.Tables.Item(TBLNAME_sale_item).Rows.Count > 0 Then
                        row = ds.Tables.Item(TBLNAME_sale_item).Rows(0)
						Me.ser_no = CLng(cls공통.checknull(row("MAX_SER_NO"), "L")) + 1
                    End If
                End If
				ds.Clear()
			Else

				bIns = False
                
				sql = "SELECT ser_no FROM " & TBLNAME_sale_item
                sql = sql & " WHERE sale_date=?"
                sql = sql & " AND sale_no=" & sale_no
                sql = sql & " AND ser_no=" & Me.ser_no
                
				cmd.CommandText = sql
				cmd.Parameters.Clear()
				cmd.Parameters.AddWithValue("sale_date", If(sale_date, ""))
				dr = cmd.ExecuteReader

				If Not dr.HasRows Then
					bIns = True
				End If
				dr.Close()
			End If

			If bIns Then
                sql = "INSERT INTO " & TBLNAME_sale_item
                sql &= "(sale_date, sale_no, ser_no, item_code, qty, cost, amt, vat, remarks)"
                sql &= " VALUES ("
                ' ODBC placeholders are positional: the INSERT needs sale_date, item_code and
                ' remarks in that order, and the UPDATE needs item_code, remarks and sale_date.
                ' The parameter lists below must keep those orders.
                sql &= " ?"
                sql &= ", " & Me.sale_no & ""
                sql &= "," & Me.ser_no & ""
                sql &= ",?"
                ' Decimal fields are inlined as their string form rather than bound as parameters.
                sql &= "," & Me.qty & ""
                sql &= "," & Me.cost & ""
                sql &= "," & Me.amt & ""
                sql &= "," & Me.vat & ""
                sql &= ",?"
                sql &= ")"
			Else
				sql = "UPDATE " & TBLNAME_sale_item
				sql &= " SET"
				sql &= " item_code=?"
				sql &= ",qty=" & Me.qty & ""
				sql &= ",cost=" & Me.cost & ""
				sql &= ",amt=" & Me.amt & ""
				sql &= ",vat=" & Me.vat & ""
				sql &= ",remarks=?"
				sql &= " WHERE sale_date=?"
				sql &= " AND sale_no=" & sale_no & ""
				sql &= " AND ser_no=" & ser_no & ""
			End If

			cmd.CommandText = sql
			cmd.Parameters.Clear()
			If bIns Then
				cmd.Parameters.AddWithValue("sale_date", If(Me.sale_date, ""))
				cmd.Parameters.AddWithValue("item_code", If(Me.item_code, ""))
				cmd.Parameters.AddWithValue("remarks", If(Me.remarks, ""))
			Else
				cmd.Parameters.AddWithValue("item_code", If(Me.item_code, ""))
				cmd.Parameters.AddWithValue("remarks", If(Me.remarks, ""))
				cmd.Parameters.AddWithValue("sale_date", If(sale_date, ""))
			End If
			cmd.ExecuteNonQuery()

			bRet = True

			
		Catch ex As Exception
			bRet = False

			Call resetodbcCmd(cmd, dr)
			Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

		End Try

		Call resetodbcCmd(cmd, dr)

		Return bRet
	End Function

    ''' <summary>
    ''' Changes only the item_code of an existing line. When no line matches the key, Exit Try
    ''' leaves bRet False and nothing is updated. loadSpread상품리스트 calls it inside its own
    ''' transaction and rolls back on False.
    ''' </summary>
    Public Function updateItemCode(ByVal scrid As String) As Boolean

        Dim bRet As Boolean = False
        Dim da As New OdbcDataAdapter
        Dim ds As New DataSet
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bIns As Boolean = False
        Dim sql As String

        Try
            Call setodbcCmd(cmd, dr)

            bIns = False

                sql = "SELECT ser_no FROM " & TBLNAME_sale_item
                sql = sql & " WHERE sale_date=?"
                sql = sql & " AND sale_no=" & sale_no
                sql = sql & " AND ser_no=" & Me.ser_no

                cmd.CommandText = sql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("sale_date", If(sale_date, ""))
                dr = cmd.ExecuteReader

                If Not dr.HasRows Then
                    bIns = True
                End If
                dr.Close()


            If bIns Then
                Exit Try
            Else
                sql = "UPDATE " & TBLNAME_sale_item
                sql &= " SET"
                sql &= " item_code=?"
                sql &= " WHERE sale_date=?"
                sql &= " AND sale_no=" & sale_no & ""
                sql &= " AND ser_no=" & ser_no & ""
            End If

            cmd.CommandText = sql
            cmd.Parameters.Clear()
            ' Order matters here: item_code fills the SET placeholder and sale_date the WHERE one.
            cmd.Parameters.AddWithValue("item_code", If(Me.item_code, ""))
            cmd.Parameters.AddWithValue("sale_date", If(sale_date, ""))
            cmd.ExecuteNonQuery()

            bRet = True


        Catch ex As Exception
            bRet = False

            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        Call resetodbcCmd(cmd, dr)

        Return bRet
    End Function

End Class
