' Fills a FarPoint spread sheet with a stock ledger for one product and one family of voucher
' kinds: an opening carry row, one row per matching record, month subtotal and carry rows at each
' month change, and closing totals. It first loads the opening totals through get이월재고 and reshapes
' them for the chosen 전표종류. It then builds an ODBC query over the ledger table, joined to the
' customer and warehouse tables, and reads the rows in date and voucher order. Each row is booked
' as incoming or outgoing by its voucher kind. Running and monthly counters held in locals feed
' both the detail 재고수량 column and the summary rows, and any error is reported through
' Common.disErrMsg and turns into a False return.
Imports System.Data.Odbc

Partial Public Class cls매입매출장

    ''' <summary>
    ''' Returns True on success, and n건수 receives the number of data rows read, not counting summary
    ''' rows. b폐기여부 selects discarded records ('Y') instead of live ones ('N'). The columns of each
    ''' detail row follow strFieldsArray, read up to COL_COUNT entries.
    ''' </summary>
    Public Function loadSpread상품별재고장2(ByVal scrid As String, ByRef spread상품별재고장 As FarPoint.Win.Spread.FpSpread, ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer, ByVal 검색조건 As cls매입매출장검색조건, ByRef n건수 As Integer, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim function_return_value As Boolean = True
        Dim 전표종류_for_순증감 As String
        Dim i As Integer
        Dim 이월매입수량 As Double
        Dim 이월매출수량 As Double
        Dim 이월재고 As Double
        Dim 월매입수량 As Double
        Dim 월매출수량 As Double
        Dim 재고누계 As Double
        Dim 매입수량 As Double
        Dim 매입단가 As Double
        Dim 매출수량 As Double
        Dim 단가 As Double
        Dim 금액 As Double

        Dim odbcCmd As OdbcCommand
        Dim reader As OdbcDataReader

        Dim ds이월재고 As New cls상품별이월잔액
        Dim j As Integer
        Dim whereStr As String
        Dim selectStr As String
        Dim joinStr As String
        '200220 추가
        Dim month As Integer
        Dim month_f As Integer
        Dim int_qty As Long
        Dim value As String
        Dim a_단가 As Double

        Dim voucher_code As String
        Try
            n건수 = 0
            '200128
            Dim b_폐기여부 As String = "N"
            ' The flag is turned into the 'Y'/'N' text that the 폐기여부 filter compares against.
            If b폐기여부 Then b_폐기여부 = "Y"
            ' The grid is cleared first, so an early failure leaves it empty rather than showing
            ' stale rows.
            spread상품별재고장.ActiveSheet.RowCount = 0

            ' This throw is caught by the Catch below, which shows the message and makes the
            ' method return False.
            If 검색조건.전표종류 = "" Then
                Throw New Exception("검색조건에 전표종류가 지정되지 않았습니다.")
            End If

            ' ds이월재고 receives the totals before 시작일자 for this product and warehouse. If that load
            ' fails, the method stops here and leaves the grid empty.
            If get이월재고("", 검색조건.상품코드, 검색조건.창고번호, 검색조건.시작일자, ds이월재고, False) = False Then
                Return False
            End If

            If ds이월재고.최저매입가 = 0 Then ds이월재고.최저매입가 = 1.0E+99
            With ds이월재고
                ' Rebuilds the opening in/out totals to match the kinds the query will return. For
                ' 매입, adjustments and site receipts count as incoming, AS pre-shipments and site
                ' shipments count as outgoing, and 재고 stays as loaded. Every other kind replaces
                ' the totals and recomputes 재고. "차" means stock is in minus out; "대" (the 위탁
                ' kinds) means out minus in. For example, 데모위탁 with 데모출입합계 7 gives 재고 7.
                Select Case 검색조건.전표종류
                    Case cls전표종류.매입
                        '200231
                        전표종류_for_순증감 = "차"
                        ds이월재고.매입수량합계 += ds이월재고.재고조정합계 + ds이월재고.사업장입고수량합계
                        ds이월재고.매출수량합계 += ds이월재고.AS선출고합계 + ds이월재고.사업장출고수량합계
                    Case cls전표종류.AS입고
                        '200207
                        ds이월재고.매입수량합계 = ds이월재고.AS입고합계
                        ds이월재고.매출수량합계 = ds이월재고.AS출고합계 + ds이월재고.정상품전환합계
                        ds이월재고.재고 = ds이월재고.매입수량합계 - ds이월재고.매출수량합계
                        전표종류_for_순증감 = "차"
                    Case cls전표종류.데모수탁
                        ds이월재고.매입수량합계 = ds이월재고.데모입출합계
                        ds이월재고.매출수량합계 = 0
                        ds이월재고.재고 = ds이월재고.매입수량합계 - ds이월재고.매출수량합계
                        전표종류_for_순증감 = "차"
                    Case cls전표종류.판매수탁
                        ds이월재고.매입수량합계 = ds이월재고.수탁입출합계
                        ds이월재고.매출수량합계 = 0
                        ds이월재고.재고 = ds이월재고.매입수량합계 - ds이월재고.매출수량합계
                        전표종류_for_순증감 = "차"
                    Case cls전표종류.데모위탁
                        ds이월재고.매입수량합계 = 0
                        ds이월재고.매출수량합계 = ds이월재고.데모출입합계
                        ds이월재고.재고 = ds이월재고.매출수량합계 - ds이월재고.매입수량합계
                        전표종류_for_순증감 = "대"
                    Case cls전표종류.판매위탁
                        ds이월재고.매입수량합계 = 0
                        ds이월재고.매출수량합계 = ds이월재고.위탁출입합계
                        ds이월재고.재고 = ds이월재고.매출수량합계 - ds이월재고.매입수량합계
                        전표종류_for_순증감 = "대"
                End Select
            End With

            ' Prepares the shared command and reader, both passed ByRef. Clearing the parameters
            ' matters because the ? placeholders are bound by position. The search-term parameter
            ' is added before the product-code parameter, which matches their order in the WHERE
            ' text.
            Call DatabaseManager.setodbcCmd(odbcCmd, reader)
            odbcCmd.Parameters.Clear()

            whereStr = ""

            If whereStr <> "" Then whereStr = whereStr & " and "
            whereStr = whereStr & " 입출.자료종류='0'"

            ' A date whose Year is 1 is the default DateTime and means no bound. Dates are inlined
            ' as ToShortDateString text between DATE_QT marks, so their format follows the current
            ' culture.
            If 검색조건.시작일자.Year <> 1 Then
                If whereStr <> "" Then whereStr = whereStr & " and "
                whereStr = whereStr & " 입출.거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
            End If
            If 검색조건.종료일자.Year <> 1 Then
                If whereStr <> "" Then whereStr = whereStr & " and "
                whereStr = whereStr & " 입출.거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DatabaseManager.DATE_QT
            End If

            If whereStr <> "" Then whereStr = whereStr & " and "
            ' Each case must list the same kinds that the per-row Select below books as in or out.
            ' A kind listed here but missing there would show with both quantities zero.
            Select Case 검색조건.전표종류
                Case cls전표종류.매입
                    ' The 매입 family is the full stock book: purchases, sales, adjustments, AS
                    ' outflows, own use, transfers, conversions and site movements.
                    whereStr = whereStr & " (입출.전표종류='" & cls전표종류.매입 & "' or 입출.전표종류='" & cls전표종류.매출 & "'" _
                                   & "  or 입출.전표종류='" & cls전표종류.재고조정 & "' OR 입출.전표종류='" & cls전표종류.AS선출고 & "'" _
                                   & "   or 입출.전표종류='" & cls전표종류.AS교체 & "' or 입출.전표종류='" & cls전표종류.자체소모 & "'" _
                                   & "   or 입출.전표종류='" & cls전표종류.재고이동 & "' or 입출.전표종류='" & cls전표종류.정상품전환 & "'" _
                                   & "   or 입출.전표종류='" & cls전표종류.사업장입고 & "' or 입출.전표종류='" & cls전표종류.사업장출고 & "'" _
                                   & " )"

                Case cls전표종류.AS입고
                    whereStr = whereStr & " (입출.전표종류='" & cls전표종류.AS입고 & "' or 입출.전표종류='" & cls전표종류.AS출고 & "'"
                    whereStr = whereStr & "    or 입출.전표종류='" & cls전표종류.정상품전환 & "'"
                    whereStr = whereStr & " )"
                Case cls전표종류.데모수탁
                    whereStr = whereStr & " (입출.전표종류='" & cls전표종류.데모수탁 & "')"
                Case cls전표종류.판매수탁
                    whereStr = whereStr & " (입출.전표종류='" & cls전표종류.판매수탁 & "')"
                Case cls전표종류.데모위탁
                    whereStr = whereStr & " (입출.전표종류='" & cls전표종류.데모위탁 & "')"
                Case cls전표종류.판매위탁
                    whereStr = whereStr & " (입출.전표종류='" & cls전표종류.판매위탁 & "')"
            End Select

            If 검색조건.검색어 <> "" Then
                ' " and " is appended only when a condition will follow. If the customer master is
                ' separate and has no name field configured, the search term is silently ignored.
                If whereStr <> "" AndAlso (Not Common.g_작업환경.DB분리여부_거래처마스터 OrElse Common.g_작업환경.m_cls거래처마스터_필드정보.거래처명 <> "") Then whereStr = whereStr & " and "
                If Common.g_작업환경.DB분리여부_거래처마스터 Then
                    With Common.g_작업환경.m_cls거래처마스터_필드정보
                        If .거래처명 <> "" Then
                            whereStr = whereStr & " 거래처." & .거래처명 & " like ?"
                            odbcCmd.Parameters.Add(New OdbcParameter("@검색어", "%" & 검색조건.검색어 & "%"))
                        End If
                    End With
                Else
                    whereStr = whereStr & " 거래처.거래처명 like ?"
                    odbcCmd.Parameters.Add(New OdbcParameter("@검색어", "%" & 검색조건.검색어 & "%"))
                End If
            End If

            selectStr = ""
            If 검색조건.상품코드 <> "" Then
                selectStr = selectStr & " 입출.상품코드=?"
                odbcCmd.Parameters.Add(New OdbcParameter("@상품코드", 검색조건.상품코드))
            End If

            ' 창고번호 0 means all warehouses. The integer is written straight into the SQL text.
            If 검색조건.창고번호 <> 0 Then
                If selectStr <> "" Then selectStr = selectStr & " and "
                selectStr = selectStr & " 입출.창고번호=" & 검색조건.창고번호
            End If

            ' The product and warehouse conditions are grouped in parentheses before being joined
            ' to the rest.
            If selectStr <> "" Then
                If whereStr <> "" Then whereStr = whereStr & " and "
                whereStr = whereStr & "(" & selectStr & ")"
            End If

            If whereStr <> "" Then whereStr = whereStr & " and "
            ' The discard filter is always applied, so one call shows either live or discarded
            ' records, never both.
            whereStr = whereStr & " 입출.폐기여부='" & b_폐기여부 & "'"

            If whereStr <> "" Then whereStr = " where " & whereStr

            ' selectStr is reused here, since its earlier content is already merged into whereStr.
            ' Either way the name column comes out as 거래처명, which is the name the 거래처명 display
            ' case reads.
            If Common.g_작업환경.DB분리여부_거래처마스터 Then
                With Common.g_작업환경.m_cls거래처마스터_필드정보
                    If .거래처명 <> "" Then
                        selectStr = ",거래처." & .거래처명 & " as 거래처명"
                        joinStr = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처" _
                                & " on 입출.거래처코드=거래처." & .거래처코드
                    Else
                        selectStr = ",'' as 거래처명"
                        joinStr = ""
                    End If
                End With
            Else
                selectStr = ",거래처.거래처명"
                joinStr = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처" _
                            & " on 입출.거래처코드=거래처.거래처코드"
            End If
            ' The warehouse join is always added. It supplies 창고명 for the "name=number" cell.
            joinStr = joinStr & " left join " & cls창고정보.TBLNAME_창고정보 & " 창고" _
                        & " on 입출.창고번호=창고.창고번호"

            ' Sorting by 거래일자 then 전표번호 is required: the month-break test and the running balance
            ' assume rows arrive in date order.
            odbcCmd.CommandText = "select 입출.*,창고.창고명" & selectStr _
                                    & " from " & TBLNAME_매입매출장 & " as 입출" & joinStr & whereStr _
                                    & " order by 입출.거래일자, 입출.전표번호"

            reader = odbcCmd.ExecuteReader()
            j = 0

            Do While reader.Read

                n건수 = n건수 + 1

                voucher_code = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("전표종류")), "S"))

                ' The opening carry row is written once, before the first data row, from the
                ' reshaped ds이월재고 totals. month is then taken from this first row's date, so no 월계
                ' row fires for it. For example, 2020-03-15 gives 202003.
                If j = 0 Then ' <= 첫번째 로우는  이월 로우이다
                    spread상품별재고장.ActiveSheet.AddRows(j, 1)
                    spread상품별재고장.ActiveSheet.Rows(j).ForeColor = myCOLOR.FCOLOR_이월
                    spread상품별재고장.ActiveSheet.SetValue(j, 0, "")
                    spread상품별재고장.ActiveSheet.SetValue(j, 2, "이월")
                    spread상품별재고장.ActiveSheet.Cells(j, 5).Text = cls작업환경.format_internal_qty(ds이월재고.매입수량합계)
                    spread상품별재고장.ActiveSheet.Cells(j, 6).Text = cls작업환경.format_internal_qty(ds이월재고.매출수량합계)
                    spread상품별재고장.ActiveSheet.Cells(j, 7).Text = cls작업환경.format_internal_qty(ds이월재고.재고)
                    spread상품별재고장.ActiveSheet.SetValue(j, 8, "0")

                    j = j + 1

                    이월매입수량 = ds이월재고.매입수량합계
                    이월매출수량 = ds이월재고.매출수량합계
                    이월재고 = ds이월재고.재고

                    월매입수량 = 0
                    월매출수량 = 0
                    재고누계 = 0


                    Dim d첫일자 As DateTime = DateTime.Parse(cls공통.checknull(reader.GetValue(reader.GetOrdinal("거래일자")), "S"))
                    month = d첫일자.Year * 100 + d첫일자.Month

                End If


                '// 월계 누계 구할때 데이타를 보고 판단할것이 아니라 전표종류를 놓고 판단해야한다. 

                매입수량 = 0
                매출수량 = 0
                단가 = 0
                금액 = 0


                단가 = cls공통.checknull(reader.GetValue(reader.GetOrdinal("단가")), "D")

                ' Books the row's 수량 as incoming or outgoing. For the four consignment kinds the
                ' sign decides: for 수탁, +5 is incoming 5 and -3 is outgoing 3, while 위탁 is the
                ' reverse. CLng rounds fractional quantities to the nearest whole number. A kind
                ' not listed leaves both quantities at 0.
                Select Case voucher_code

                    Case cls전표종류.매입
                        매입수량 = cls공통.checknull(reader.GetValue(reader.GetOrdinal("수량")), "D")
                    Case cls전표종류.매출
                        매출수량 = cls공통.checknull(reader.GetValue(reader.GetOrdinal("수량")), "D")
                    Case cls전표종류.AS선출고, cls전표종류.AS교체, cls전표종류.자체소모
                        매출수량 = cls공통.checknull(reader.GetValue(reader.GetOrdinal("수량")), "D")
                    Case cls전표종류.재고조정, cls전표종류.재고이동, cls전표종류.정상품전환
                        매입수량 = cls공통.checknull(reader.GetValue(reader.GetOrdinal("수량")), "D")
                    Case cls전표종류.AS입고
                        매입수량 = cls공통.checknull(reader.GetValue(reader.GetOrdinal("수량")), "D")
                    Case cls전표종류.AS출고
                        매출수량 = cls공통.checknull(reader.GetValue(reader.GetOrdinal("수량")), "D")
                    Case cls전표종류.데모수탁
                        int_qty = CLng(CDbl(cls공통.checknull(reader.GetValue(reader.GetOrdinal("수량")), "D")))
                        If int_qty > 0 Then
                            매입수량 = int_qty
                        Else
                            매출수량 = int_qty * -1
                        End If
                    Case cls전표종류.판매수탁
                        int_qty = CLng(CDbl(cls공통.checknull(reader.GetValue(reader.GetOrdinal("수량")), "D")))
                        If int_qty > 0 Then
                            매입수량 = int_qty
                        Else
                            매출수량 = int_qty * -1
                        End If
                    Case cls전표종류.데모위탁
                        int_qty = CLng(CDbl(cls공통.checknull(reader.GetValue(reader.GetOrdinal("수량")), "D")))
                        If int_qty > 0 Then
                            매출수량 = int_qty
                        Else
                            매입수량 = int_qty * -1
                        End If
                    Case cls전표종류.판매위탁
                        int_qty = CLng(CDbl(cls공통.checknull(reader.GetValue(reader.GetOrdinal("수량")), "D")))
                        If int_qty > 0 Then
                            매출수량 = int_qty
                        Else
                            매입수량 = int_qty * -1
                        End If
                    Case cls전표종류.사업장입고
                        매입수량 = cls공통.checknull(reader.GetValue(reader.GetOrdinal("수량")), "D")
                    Case cls전표종류.사업장출고
                        매출수량 = cls공통.checknull(reader.GetValue(reader.GetOrdinal("수량")), "D")
                End Select


                Dim d거래일자 As DateTime = DateTime.Parse(cls공통.checknull(reader.GetValue(reader.GetOrdinal("거래일자")), "S"))
                month_f = d거래일자.Year * 100 + d거래일자.Month
                '한달의 N 번째 자료......
                If month <> month_f Then

                    ' On a month change, a 월계 row closes the previous month and an 이월 row follows.
                    ' Because the current record is added to the counters only below, that 이월 row
                    ' shows totals through the end of the previous month. The monthly counters
                    ' then restart at 0.
                    spread상품별재고장.ActiveSheet.AddRows(j, 1)

                    spread상품별재고장.ActiveSheet.Rows(j).BackColor = myCOLOR.COLOR_월계
                    spread상품별재고장.ActiveSheet.SetValue(j, 0, "")
                    spread상품별재고장.ActiveSheet.SetValue(j, 2, "월계")
                    spread상품별재고장.ActiveSheet.Cells(j, 5).Text = cls작업환경.format_internal_qty(월매입수량)
                    spread상품별재고장.ActiveSheet.Cells(j, 6).Text = cls작업환경.format_internal_qty(월매출수량)
                    spread상품별재고장.ActiveSheet.Cells(j, 7).Text = cls작업환경.format_internal_qty(재고누계)
                    spread상품별재고장.ActiveSheet.SetValue(j, 8, "0")

                    j = j + 1

                    spread상품별재고장.ActiveSheet.AddRows(j, 1)
                    spread상품별재고장.ActiveSheet.Rows(j).ForeColor = myCOLOR.FCOLOR_이월
                    spread상품별재고장.ActiveSheet.SetValue(j, 0, "")
                    spread상품별재고장.ActiveSheet.SetValue(j, 2, "이월")
                    spread상품별재고장.ActiveSheet.Cells(j, 5).Text = cls작업환경.format_internal_qty(이월매입수량)
                    spread상품별재고장.ActiveSheet.Cells(j, 6).Text = cls작업환경.format_internal_qty(이월매출수량)
                    spread상품별재고장.ActiveSheet.Cells(j, 7).Text = cls작업환경.format_internal_qty(이월재고)

                    j = j + 1

                    month = month_f

                    월매입수량 = 0
                    월매출수량 = 0
                    재고누계 = 0

                End If

                월매입수량 = 월매입수량 + 매입수량
                월매출수량 = 월매출수량 + 매출수량

                ' 재고누계 is the net movement within the current month, not a balance. Under "차",
                ' purchases of 10 and sales of 4 give 6. An unmatched kind leaves the string
                ' Nothing, which VB treats as equal to "", so it takes the "차" branch.
                If 전표종류_for_순증감 = "차" Or 전표종류_for_순증감 = "" Then
                    재고누계 = 월매입수량 - 월매출수량
                Else
                    재고누계 = 월매출수량 - 월매입수량
                End If

                이월매입수량 = 이월매입수량 + 매입수량
                이월매출수량 = 이월매출수량 + 매출수량

                ' 이월재고 is the running balance over the whole range, starting from the opening 재고.
                ' It is the value shown in the 재고수량 column.
                If 전표종류_for_순증감 = "차" Or 전표종류_for_순증감 = "" Then
                    이월재고 = 이월재고 + (매입수량 - 매출수량)
                Else
                    이월재고 = 이월재고 + (매출수량 - 매입수량)
                End If

                ' This is a quantity-weighted price sum over purchases only. With a starting sum
                ' of 0, a carry purchase total of 6, and a purchase of 4 at 500, the sum is 2000
                ' and the divisor is 10, so 매입단가 is 200.
                ds이월재고.단가합계 = ds이월재고.단가합계 + (단가 * 매입수량)

                a_단가 = 이월매입수량
                ' The divisor falls back to 1 when no purchases have accumulated, which avoids
                ' dividing by zero.
                If a_단가 = 0 Then
                    a_단가 = 1
                End If

                매입단가 = cls작업환경.round_internal(ds이월재고.단가합계 / a_단가)


                ' The detail row is inserted below all earlier rows. Each column's text comes from
                ' the matching strFieldsArray name, so COL_COUNT must not exceed the array's
                ' length.
                spread상품별재고장.ActiveSheet.AddRows(j, 1)
                '200201
                For i = 0 To COL_COUNT - 1
                    value = ""
                    Select Case strFieldsArray(i)
                        Case "거래일자"
                            value = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal(strFieldsArray(i))), "S"))
                            If value <> "" Then
                                Dim r이월재고일자 As DateTime = DateTime.Parse(value)

                                value = r이월재고일자.ToShortDateString
                            End If
                        ' Voucher kind and warehouse are shown as "name=code" pairs.
                        Case "전표종류"
                            value = Trim(cls공통.checknull(reader(strFieldsArray(i)), "S"))
                            value = cls전표.get전표종류명(value) & "=" & value
                        Case "창고명"
                            '200209
                            value = Trim(cls공통.checknull(reader(strFieldsArray(i)), "S")) & "=" & cls공통.checknull(reader("창고번호"), "S")
                        Case "단가"
                            value = cls작업환경.format_internal_price(단가)
                        Case "입고수량"
                            If 매입수량 <> 0 Then
                                value = cls작업환경.format_internal_qty(매입수량)
                            End If
                        Case "출고수량"
                            If 매출수량 <> 0 Then
                                value = cls작업환경.format_internal_qty(매출수량)
                            End If
                        ' The row shows the running balance after this record has been applied.
                        Case "재고수량"
                            value = cls작업환경.format_internal_qty(이월재고)
                        Case "거래처명"
                            ' Records posted to the fixed stock-adjustment customer code show a
                            ' fixed name, whatever the joined table holds.
                            If Trim(cls공통.checknull(reader("거래처코드"), "S")) = Common.거래처코드_재고조정 Then
                                value = Common.거래처명_재고조정
                            Else
                                value = cls공통.checknull(reader("거래처명"), "S")
                            End If
                            '200201
                        Case Else
                            ' An empty field name leaves the cell blank. Any other name must exist
                            ' in the result set, or GetOrdinal throws and the Catch ends the load.
                            If strFieldsArray(i) <> "" Then
                                value = cls공통.checknull(reader.GetValue(reader.GetOrdinal(strFieldsArray(i))), "S")
                            End If
                    End Select
                    spread상품별재고장.ActiveSheet.Cells(j, i).Text = value
                Next i
                j = j + 1
            Loop


            ' With no data rows, only the opening carry row is shown. Otherwise the last month
            ' gets its 월계 row, followed by a 누계 row that holds the running totals for the whole
            ' range.
            If n건수 = 0 Then
                spread상품별재고장.ActiveSheet.AddRows(j, 1)
                spread상품별재고장.ActiveSheet.Rows(j).ForeColor = myCOLOR.FCOLOR_이월
                spread상품별재고장.ActiveSheet.SetValue(j, 0, "")
                spread상품별재고장.ActiveSheet.SetValue(j, 2, "이월")
                spread상품별재고장.ActiveSheet.Cells(j, 5).Text = cls작업환경.format_internal_qty(ds이월재고.매입수량합계)
                spread상품별재고장.ActiveSheet.Cells(j, 6).Text = cls작업환경.format_internal_qty(ds이월재고.매출수량합계)
                spread상품별재고장.ActiveSheet.Cells(j, 7).Text = cls작업환경.format_internal_qty(ds이월재고.재고)
                spread상품별재고장.ActiveSheet.SetValue(j, 8, "0")

            Else
                spread상품별재고장.ActiveSheet.AddRows(j, 1)

                spread상품별재고장.ActiveSheet.Rows(j).BackColor = myCOLOR.COLOR_월계
                spread상품별재고장.ActiveSheet.SetValue(j, 0, "")
                spread상품별재고장.ActiveSheet.SetValue(j, 2, "월계")
                spread상품별재고장.ActiveSheet.Cells(j, 5).Text = cls작업환경.format_internal_qty(월매입수량)
                spread상품별재고장.ActiveSheet.Cells(j, 6).Text = cls작업환경.format_internal_qty(월매출수량)
                spread상품별재고장.ActiveSheet.Cells(j, 7).Text = cls작업환경.format_internal_qty(재고누계)

                j = j + 1

                spread상품별재고장.ActiveSheet.AddRows(j, 1)
                spread상품별재고장.ActiveSheet.Rows(j).BackColor = myCOLOR.COLOR_누계

                spread상품별재고장.ActiveSheet.SetValue(j, 0, "")
                spread상품별재고장.ActiveSheet.SetValue(j, 2, "누계")
                spread상품별재고장.ActiveSheet.Cells(j, 5).Text = cls작업환경.format_internal_qty(이월매입수량)
                spread상품별재고장.ActiveSheet.Cells(j, 6).Text = cls작업환경.format_internal_qty(이월매출수량)
                spread상품별재고장.ActiveSheet.Cells(j, 7).Text = cls작업환경.format_internal_qty(이월재고)
            End If


            reader.Close()
        Catch myException As Exception
            ' An error at any point, including the missing-전표종류 throw, is shown to the user and
            ' makes the method return False. Rows added before the error stay in the grid.
            function_return_value = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, reader)
            Call Common.disErrMsg(scrid, "오류가 발생되었습니다.", myException, 0)
        End Try

        ' This runs on both the success and the error path, so the command and reader are released
        ' either way.
        Call DatabaseManager.resetodbcCmd(odbcCmd, reader)

        Return function_return_value

    End Function
End Class
