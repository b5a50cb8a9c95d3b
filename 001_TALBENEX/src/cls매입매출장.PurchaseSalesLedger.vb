' Fills a FarPoint spread sheet with the rows of the cls매입매출장.TBLNAME_매입매출장 table that have 자료종류
' '0' and match one 거래일자 and 전표번호. Those rows are joined to the product master and product
' category tables, and in the first method also to the warehouse table. Both methods build the
' SELECT from configurable column names in g_작업환경's field-info objects when DB분리여부_상품마스터 is set,
' and from fixed column names otherwise, then write one sheet row per reader row in ID order. Each
' cell is read through strFieldArray, which maps a sheet column index to a result column name, and
' is formatted according to its index. For sales-type slips one column holds a per-row profit, and
' the matching cost is summed into the ByRef d매출원가2 that callers get back along with a success
' flag.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Partial Public Class cls매입매출장

    '#### 주의 #### 수정시 함수 List 를 반드시 파악을 해서 영향 없도록 할 것.
    Public Shared Function loadSpread매입매출장(ByRef spread매입매출장 As FarPoint.Win.Spread.FpSpread, ByVal nSheetNo As Integer, ByRef strFieldArray() As String, ByVal col_count As Integer, ByVal 거래일자 As Date, ByVal 전표번호 As Integer, ByVal 전표종류 As String, ByRef d매출원가2 As Double, ByVal a_d부가세율 As Double, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        ' Returns True after the sheet is reloaded, and False after any exception, which is first
        ' shown in a critical message box. strFieldArray must hold at least col_count entries,
        ' since each column index up to col_count - 1 is looked up in it. d매출원가2 is reset and then
        ' accumulates the cost of each row on a sales-type slip.
        Dim bReturn As Boolean = True
        Dim k As Integer
        Dim strSQL As String
        Dim ocmd As System.Data.Odbc.OdbcCommand
        Dim reader As System.Data.Odbc.OdbcDataReader
        Dim index_row As Integer
        Dim v_column_value As String

        Dim v_입고단가, v_매출이익, v_입고금액, v_출고수량 As Double

        ' The flag becomes the 'Y'/'N' literal compared with 입출.폐기여부, so the default loads only
        ' rows marked 'N'.
        Dim 폐기여부 As String = "N"
        If b폐기여부 Then 폐기여부 = "Y"

        Try


            ' Rows are inserted by index starting from zero, so without clearing first the old
            ' rows would remain after the new ones.
            spread매입매출장.Sheets(nSheetNo).RowCount = 0

            ' d매출원가2 is ByRef, so it is zeroed before the per-row sums are added; on an exception
            ' the partial sum reached so far stays in it.
            d매출원가2 = 0


            ' setodbcCmd fills in ocmd and reader, and resetodbcCmd is called with the same pair
            ' after the Try block on both the success and the failure path.
            Call DatabaseManager.setodbcCmd(ocmd, reader)

            ' Each optional product column is either selected and aliased to its fixed name or
            ' replaced by an empty string under that name. The reader therefore exposes 상품분류명,
            ' 상품제조사, 상품모델명, 상품명, 상품규격 and 상품단위 in either branch.
            If g_작업환경.DB분리여부_상품마스터 Then
                With g_작업환경.m_cls상품마스터_필드정보
                    strSQL = "SELECT 입출.*"
                    strSQL &= ", 창고.창고명"

                    If .상품분류코드 <> "" Then
                        With g_작업환경.m_cls상품분류_필드정보
                            ' The category name is selected only when both the key and the name
                            ' column are configured. The join below needs only the key, so a
                            ' configured key without a name still joins but returns an empty
                            ' 상품분류명.
                            If .분류코드 <> "" And .분류명 <> "" Then
                                strSQL &= ", 분류." & .분류명
                                If .분류명 <> "상품분류명" Then
                                    strSQL &= " as 상품분류명"
                                End If
                            Else
                                strSQL &= ", '' as 상품분류명"
                            End If

                        End With
                    Else
                        strSQL &= ", '' as 상품분류명"
                    End If

                    If .상품제조사 <> "" Then
                        strSQL &= ", 상품." & .상품제조사
                        If .상품제조사 <> "상품제조사" Then
                            strSQL &= " AS 상품제조사"
                        End If
                    Else
                        strSQL &= ", '' as 상품제조사"
                    End If

                    If .상품모델명 <> "" Then
                        strSQL &= ", 상품." & .상품모델명
                        If .상품모델명 <> "상품모델명" Then
                            strSQL &= " as 상품모델명"
                        End If
                    Else
                        strSQL &= ", '' as 상품모델명"
                    End If


                    If .상품명 <> "" Then
                        strSQL &= ", 상품." & .상품명
                        If .상품명 <> "상품명" Then
                            strSQL &= " as 상품명"
                        End If
                    Else
                        strSQL &= ", '' as 상품명"
                    End If


                    If .상품규격 <> "" Then
                        strSQL &= ", 상품." & .상품규격
                        If .상품규격 <> "상품규격" Then
                            strSQL &= " as 상품규격"
                        End If
                    Else
                        strSQL &= ", '' as 상품규격"
                    End If


                    If .상품단위 <> "" Then
                        strSQL &= ", 상품." & .상품단위
                        If .상품단위 <> "상품단위" Then
                            strSQL &= " as 상품단위"
                        End If
                    Else
                        strSQL &= ", '' as 상품단위"
                    End If

                    ' The 입출 rows are filtered in a derived table before the joins, so the LEFT
                    ' JOINs see only this slip's rows, and a row with no matching product still
                    ' appears with NULL product columns.
                    strSQL &= " FROM ("
                    strSQL &= " SELECT 입출.* FROM " & cls매입매출장.TBLNAME_매입매출장 & " as 입출"
                    strSQL &= " WHERE "

                    strSQL &= "     입출.자료종류='0'"

                    ' The date goes in as its short-date string between DatabaseManager.DATE_QT
                    ' delimiters, and 전표번호 is an Integer concatenated directly.
                    strSQL &= " AND 입출.거래일자=" & DatabaseManager.DATE_QT & 거래일자.ToShortDateString & DatabaseManager.DATE_QT

                    strSQL &= " AND 입출.전표번호=" & 전표번호
                    strSQL &= " AND 입출.폐기여부='" & 폐기여부 & "'"


                    strSQL &= ") 입출"

                    strSQL &= " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON (입출.상품코드=상품." & .상품코드 & ")"

                    ' The category join is added only when both the product's category column and
                    ' the category key are configured, which matches the select list above.
                    If .상품분류코드 <> "" Then
                        Dim sFieldName As String
                        sFieldName = .상품분류코드
                        With g_작업환경.m_cls상품분류_필드정보

                            If .분류코드 <> "" Then
                                strSQL &= " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품." & sFieldName & "=분류." & .분류코드
                            End If
                        End With
                    End If

                    strSQL &= " LEFT JOIN " & cls창고정보.TBLNAME_창고정보 & " 창고 ON 입출.창고번호=창고.창고번호"

                End With
            Else
                ' With a single database the same result shape is built from fixed column names,
                ' and the filters go directly into the WHERE clause.
                strSQL = "SELECT 입출.*, 창고.창고명, 분류.상품분류명, 상품.상품제조사, 상품.상품모델명, 상품.상품명, 상품.상품규격, 상품.상품단위"
                strSQL &= " FROM " & cls매입매출장.TBLNAME_매입매출장 & " as 입출"
                strSQL &= " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON (입출.상품코드=상품.상품코드)"
                strSQL &= " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품.상품분류코드=분류.상품분류코드"
                strSQL &= " LEFT JOIN " & cls창고정보.TBLNAME_창고정보 & " 창고 ON 입출.창고번호=창고.창고번호"
                strSQL &= " WHERE 입출.자료종류='0'"
                strSQL &= " AND 입출.거래일자=" & DatabaseManager.DATE_QT & 거래일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL &= " AND 입출.전표번호=" & 전표번호
                strSQL &= " AND 입출.폐기여부='" & 폐기여부 & "'"
            End If
            ' Ordering by ID fixes the sheet row order, since rows are added in reader order.
            strSQL &= " ORDER BY 입출.ID"

            ocmd.CommandText = strSQL
            reader = ocmd.ExecuteReader

            v_입고금액 = 0
            v_입고단가 = 0
            v_매출이익 = 0
            v_출고수량 = 0

            Dim d부가세율 As Double = (g_작업환경.d부가세율 + 100) / 100


            If reader.HasRows Then
                index_row = 0

                Do While reader.Read

                    With spread매입매출장.Sheets(nSheetNo)

                        ' Each reader row inserts one sheet row at index_row, which grows by one
                        ' per row, so sheet rows follow the query order.
                        .AddRows(index_row, 1)


                        For k = 0 To col_count - 1
                            v_column_value = ""

                            Select Case k
                                Case 8
                                    ' Column 8 is read as a number, and a negative value also
                                    ' tints the cell background.
                                    v_출고수량 = CDbl(cls공통.checknull(reader(strFieldArray(k)), "D"))
                                    v_column_value = cls작업환경.format_internal_qty(v_출고수량)
                                    If v_출고수량 < 0 Then
                                        .Cells(index_row, k).BackColor = Color.FromArgb(200, 200, 255)
                                    End If

                                ' Indexes 9 and 16 use price formatting, and 10 to 12 use general
                                ' amount formatting.
                                Case 9, 16
                                    v_column_value = cls작업환경.format_internal_price(CDbl(cls공통.checknull(reader(strFieldArray(k)), "D")))
                                Case 10, 11, 12
                                    v_column_value = cls작업환경.format_internal(CDbl(cls공통.checknull(reader(strFieldArray(k)), "D")))
                                ' Column 13 holds the per-row profit, computed only for 매출, AS선출고
                                ' and 견적서 slips. For any other 전표종류 the cell stays empty and
                                ' nothing is added to d매출원가2.
                                Case 13
                                    Select Case 전표종류
                                        Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.견적서
                                            v_매출이익 = CDbl(cls공통.checknull(reader("이전단가"), "D"))
                                            v_입고단가 = 0
                                            v_입고금액 = CDbl(cls공통.checknull(reader("합계금액"), "D"))

                                            ' When the caller's rate is 0 and prices include VAT,
                                            ' 합계금액 is grossed up by the configured rate, and Fix
                                            ' truncates the result when the VAT part ends in
                                            ' exactly .5. Example: 합계금액 105 at rate 10 gives a VAT
                                            ' part of 10.5, so the amount becomes Fix of
                                            ' round_internal(115.5). At 합계금액 1000 the VAT part is
                                            ' 100, so round_internal(1100) is used as is.
                                            If a_d부가세율 = 0 And g_작업환경.b부가세포함단가 Then
                                                Dim vb As Object = cls작업환경.round_internal(v_입고금액 * (g_작업환경.d부가세율 + 100) / 100)
                                                Dim v2 As Double = v_입고금액 * g_작업환경.d부가세율 / 100
                                                If v2 - Fix(v2) = 0.5 Then
                                                    v_입고금액 = Fix(vb)
                                                Else
                                                    v_입고금액 = vb
                                                End If
                                            End If

                                            ' When the flag is set, cost is 수량 times 이전단가 even if
                                            ' 이전단가 is 0. Otherwise cost is 수량 times 이전단가 if 이전단가
                                            ' is nonzero, else the amount divided by d매입단가요율, else
                                            ' 0 so the whole amount counts as profit. Example: 수량
                                            ' 3 at 이전단가 200 gives cost 600, so an amount of 1000
                                            ' leaves a profit of 400. With 이전단가 0 and 요율 2, an
                                            ' amount of 1100 gives cost round_internal(550).
                                            If g_작업환경.b매출손익계산여부_매입단가0 Then
                                                v_입고단가 = CDbl(cls공통.checknull(reader("수량"), "D")) * v_매출이익
                                            Else
                                                If v_매출이익 <> 0 Then
                                                    v_입고단가 = CDbl(cls공통.checknull(reader("수량"), "D")) * v_매출이익
                                                ElseIf g_작업환경.d매입단가요율 <> 0 Then
                                                    v_입고단가 = cls작업환경.round_internal(v_입고금액 / g_작업환경.d매입단가요율)
                                                End If
                                            End If

                                            ' v_입고금액 now holds the profit, and its sign picks red
                                            ' for positive, blue for negative and black for zero.
                                            v_입고금액 = v_입고금액 - v_입고단가
                                            v_column_value = cls작업환경.format_internal(v_입고금액)

                                            '입고금액, 입고단가 빨간색(+) 파란색(-)
                                            If v_입고금액 > 0 Then
                                                .Cells(index_row, k).ForeColor = Color.Red
                                            ElseIf v_입고금액 < 0 Then
                                                .Cells(index_row, k).ForeColor = Color.Blue
                                            Else
                                                .Cells(index_row, k).ForeColor = Color.Black
                                            End If

                                            ' Only the cost part is summed, so d매출원가2 ends as the
                                            ' total cost over the displayed sales rows.
                                            d매출원가2 = d매출원가2 + v_입고단가

                                    End Select

                                ' Joins the mapped field and the row's 창고번호 with '=': a value A
                                ' with 창고번호 2 becomes A=2.
                                Case 7
                                    v_column_value = cls공통.checknull(reader(strFieldArray(k)), "S") & "=" & cls공통.checknull(reader("창고번호"), "S")

                                Case Else
                                    ' Other columns are copied as strings, and an empty mapping
                                    ' leaves the cell blank.
                                    If strFieldArray(k) <> "" Then
                                        v_column_value = cls공통.checknull(reader(strFieldArray(k)), "S")
                                    End If
                            End Select
                            .Cells(index_row, k).Text = v_column_value
                        Next 'col_count - 1

                    End With

                    index_row = index_row + 1
                Loop
            End If

            ' Close and Dispose run only on the success path; after an exception the pair is left
            ' to resetodbcCmd.
            reader.Close()

            ocmd.Dispose()

        Catch ex As Exception
            ' The full exception text is shown to the user, and the method reports False instead
            ' of rethrowing.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)

            bReturn = False
        End Try

        Call DatabaseManager.resetodbcCmd(ocmd, reader)
        Return bReturn

    End Function

    ''' <summary>
    ''' Variant of the loader above that fills the active sheet. It adds an optional 창고번호 filter,
    ''' drops the 폐기여부 filter and the 창고 join, and uses a column layout in which column 12 holds the
    ''' profit. d매출원가2 is reset and summed the same way, and the result is False after any
    ''' exception.
    ''' </summary>
    Public Shared Function loadSpread매입매출장2120(ByRef spread매입매출장 As FarPoint.Win.Spread.FpSpread, ByRef strFieldArray() As String, ByVal col_count As Integer, ByVal dt거래일자 As Date, ByVal n전표번호 As Integer, ByVal str전표종류 As String, ByVal n창고번호 As Integer, ByRef d매출원가2 As Double, ByVal d부가세율 As Double) As Boolean
        Dim bReturn As Boolean = True
        Dim k As Integer
        Dim strSQL As String
        Dim ocmd As System.Data.Odbc.OdbcCommand
        Dim reader As System.Data.Odbc.OdbcDataReader
        Dim index_row As Integer
        Dim v_column_value As String

        Dim v_입고단가, v_매출이익, v_입고금액 As Double

        Try

            ' Only the active sheet is cleared and filled, so the caller must activate the target
            ' sheet first.
            spread매입매출장.ActiveSheet.RowCount = 0

            d매출원가2 = 0


            Call DatabaseManager.setodbcCmd(ocmd, reader)

            ' Builds the select list with the same configurable names as the first loader but
            ' without 창고명, so strFieldArray here must not name that column.
            If g_작업환경.DB분리여부_상품마스터 Then

                Dim cls As cls상품마스터_필드정보 = g_작업환경.m_cls상품마스터_필드정보

                strSQL = "SELECT 입출.*"

                If cls.상품분류코드 <> "" Then
                    With g_작업환경.m_cls상품분류_필드정보
                        If .분류코드 <> "" And .분류명 <> "" Then
                            strSQL &= ", 분류." & .분류명
                            If .분류명 <> "상품분류명" Then
                                strSQL &= " as 상품분류명"
                            End If
                        Else
                            strSQL &= ", '' as 상품분류명"
                        End If
                    End With
                Else
                    strSQL &= ", '' as 상품분류명"
                End If

                If cls.상품제조사 <> "" Then
                    strSQL &= ", 상품." & cls.상품제조사
                    If cls.상품제조사 <> "상품제조사" Then
                        strSQL &= " AS 상품제조사"
                    End If
                Else
                    strSQL &= ", '' as 상품제조사"
                End If


                If cls.상품모델명 <> "" Then
                    strSQL &= ", 상품." & cls.상품모델명
                    If cls.상품모델명 <> "상품모델명" Then
                        strSQL &= " as 상품모델명"
                    End If
                Else
                    strSQL &= ", '' as 상품모델명"
                End If


                If cls.상품명 <> "" Then
                    strSQL &= ", 상품." & cls.상품명
                    If cls.상품명 <> "상품명" Then
                        strSQL &= " as 상품명"
                    End If
                Else
                    strSQL &= ", '' as 상품명"
                End If


                If cls.상품규격 <> "" Then
                    strSQL &= ", 상품." & cls.상품규격
                    If cls.상품규격 <> "상품규격" Then
                        strSQL &= " as 상품규격"
                    End If
                Else
                    strSQL &= ", '' as 상품규격"
                End If


                If cls.상품단위 <> "" Then
                    strSQL &= ", 상품." & cls.상품단위
                    If cls.상품단위 <> "상품단위" Then
                        strSQL &= " as 상품단위"
                    End If
                Else
                    strSQL &= ", '' as 상품단위"
                End If

                strSQL &= " FROM ("
                strSQL &= " SELECT 입출.* FROM " & cls매입매출장.TBLNAME_매입매출장 & " as 입출"
                strSQL &= " where "

                strSQL &= "     입출.자료종류='0'"


                strSQL &= " and 입출.거래일자=" & DatabaseManager.DATE_QT & dt거래일자.ToShortDateString & DatabaseManager.DATE_QT

                strSQL &= " and 입출.전표번호=" & n전표번호

                ' A 창고번호 of 0 adds no condition, so every warehouse on the slip is listed.
                If n창고번호 <> 0 Then
                    strSQL &= " and 입출.창고번호=" & n창고번호
                End If

                strSQL &= ") 입출"

                ' The filtered subquery joins the product master on the configured key column, and
                ' the category join follows only when both category keys are set.
                strSQL &= " left join " & cls상품마스터.TBLNAME_상품마스터 & " as 상품 on (입출.상품코드=상품." & cls.상품코드 & ")"

                If cls.상품분류코드 <> "" Then
                    Dim sFieldName As String
                    sFieldName = cls.상품분류코드
                    With g_작업환경.m_cls상품분류_필드정보
                        If .분류코드 <> "" Then
                            strSQL &= " left join " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품." & sFieldName & "=분류." & .분류코드
                        End If
                    End With
                End If

            Else
                ' Fixed-name query with the same filters placed in the WHERE clause; no 창고 table
                ' is joined here.
                strSQL = "SELECT 입출.*, 분류.상품분류명, 상품.상품제조사, 상품.상품모델명, 상품.상품명, 상품.상품규격, 상품.상품단위"
                strSQL &= " FROM " & cls매입매출장.TBLNAME_매입매출장 & " as 입출"
                strSQL &= " left join " & cls상품마스터.TBLNAME_상품마스터 & " as 상품 on (입출.상품코드=상품.상품코드)"
                strSQL &= " left join " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품.상품분류코드=분류.상품분류코드"
                strSQL &= " where 입출.자료종류='0'"
                strSQL &= " and 입출.거래일자=" & DatabaseManager.DATE_QT & dt거래일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL &= " and 입출.전표번호=" & n전표번호
                If n창고번호 <> 0 Then
                    strSQL &= " and 입출.창고번호=" & n창고번호
                End If
            End If

            strSQL &= " ORDER BY 입출.ID"

            ocmd.CommandText = strSQL
            reader = ocmd.ExecuteReader

            v_입고금액 = 0
            v_입고단가 = 0
            v_매출이익 = 0


            If reader.HasRows Then
                index_row = 0

                Do While reader.Read

                    With spread매입매출장.ActiveSheet
                        .AddRows(index_row, 1)
                        For k = 0 To col_count - 1
                            v_column_value = ""

                            Select Case k
                                ' In this layout 8 and 10 use quantity formatting, 9 and 11 price
                                ' formatting, and 13 to 15 general amount formatting.
                                Case 8, 10
                                    v_column_value = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(reader(strFieldArray(k)), "D")))
                                Case 9, 11
                                    v_column_value = cls작업환경.format_internal_price(CDbl(cls공통.checknull(reader(strFieldArray(k)), "D")))
                                Case 12
                                    ' Profit is computed only for 매출 and AS선출고; unlike in the
                                    ' first loader, 견적서 slips leave column 12 empty and add
                                    ' nothing to d매출원가2.
                                    Select Case str전표종류
                                        Case cls전표종류.매출, cls전표종류.AS선출고
                                            v_매출이익 = CDbl(cls공통.checknull(reader("이전단가"), "D"))
                                            v_입고단가 = 0
                                            v_입고금액 = CDbl(cls공통.checknull(reader("합계금액"), "D"))

                                            ' Same VAT gross-up as the first loader, gated by the
                                            ' d부가세율 parameter: at rate 10 an amount of 105 has a
                                            ' VAT part of 10.5 and is truncated with Fix after
                                            ' rounding.
                                            If d부가세율 = 0 And g_작업환경.b부가세포함단가 Then
                                                Dim vb As Object = cls작업환경.round_internal(v_입고금액 * (g_작업환경.d부가세율 + 100) / 100)
                                                Dim v2 As Double = v_입고금액 * g_작업환경.d부가세율 / 100
                                                If v2 - Fix(v2) = 0.5 Then
                                                    v_입고금액 = Fix(vb)
                                                Else
                                                    v_입고금액 = vb
                                                End If
                                            End If

                                            ' Cost follows the first loader: 수량 × 이전단가 when the
                                            ' flag is set or 이전단가 is nonzero, otherwise amount ÷
                                            ' d매입단가요율 when that is nonzero, otherwise 0.
                                            If g_작업환경.b매출손익계산여부_매입단가0 Then
                                                v_입고단가 = CDbl(cls공통.checknull(reader("수량"), "D")) * v_매출이익
                                            Else
                                                If v_매출이익 <> 0 Then
                                                    v_입고단가 = CDbl(cls공통.checknull(reader("수량"), "D")) * v_매출이익
                                                ElseIf g_작업환경.d매입단가요율 <> 0 Then
                                                    v_입고단가 = cls작업환경.round_internal(v_입고금액 / g_작업환경.d매입단가요율)
                                                End If
                                            End If

                                            v_입고금액 = v_입고금액 - v_입고단가
                                            v_column_value = cls작업환경.format_internal(v_입고금액)

                                            '입고금액, 입고단가 빨간색(+) 파란색(-)
                                            If v_입고금액 > 0 Then
                                                .Cells(index_row, k).ForeColor = Color.Red
                                            ElseIf v_입고금액 < 0 Then
                                                .Cells(index_row, k).ForeColor = Color.Blue
                                            Else
                                                .Cells(index_row, k).ForeColor = Color.Black
                                            End If

                                            d매출원가2 = d매출원가2 + v_입고단가

                                    End Select

                                Case 13, 14, 15
                                    v_column_value = cls작업환경.format_internal(CDbl(cls공통.checknull(reader(strFieldArray(k)), "D")))
                                Case Else
                                    If strFieldArray(k) <> "" Then
                                        v_column_value = cls공통.checknull(reader(strFieldArray(k)), "S")
                                    End If
                            End Select
                            ' Each column index has its text written, including empty strings, so
                            ' profit cells of non-sales slips are blank.
                            .Cells(index_row, k).Text = v_column_value
                        Next 'col_count - 1

                    End With

                    index_row = index_row + 1
                Loop
            End If


            reader.Close()

            ocmd.Dispose()

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)

            bReturn = False
        End Try

        ' Runs after the Try block, so the command pair is released on both the success and the
        ' failure path.
        Call DatabaseManager.resetodbcCmd(ocmd, reader)
        Return bReturn

    End Function

End Class
