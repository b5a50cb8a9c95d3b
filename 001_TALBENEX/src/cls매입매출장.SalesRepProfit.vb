' Fills a FarPoint spread with a sales-profit summary by sales rep and product for a date range,
' and adds totals to the search-condition object passed in. One ODBC statement does the
' aggregation. An inner query sums purchase and sales quantities, amounts and cost per rep and
' product code. An outer query joins the product master and product classification, or collapses
' everything to one line per rep when b담당자별합계 is set. The rows are then written cell by cell, with
' classification subtotal rows when 검색조건.b분류별집계 is set, while running totals are added to 검색조건.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc

Partial Public Class cls매입매출장

    ''' <summary>
    ''' Returns False only when DatabaseManager.g_canDoQuery refuses the screen id. Any error inside
    ''' the Try is rethrown as a new Exception, so callers see failures as exceptions rather than a
    ''' False result. The progress bar and every status-bar update happen only when sb1 is not
    ''' Nothing.
    ''' </summary>
    Public Function loadSpread상품별매출손익집계표_영업담당자별(ByVal scrid As String, ByRef sb1 As StatusBar, _
                                        ByRef spread As FarPoint.Win.Spread.FpSpread, _
                                        ByRef strFieldArray() As String, ByVal col_count As Integer, _
                                        ByRef 검색조건 As cls매입매출장검색조건, ByVal str고객담당자 As String, _
                                        ByVal b담당자별합계 As Boolean) As Boolean

        Dim MyOdbcDa As New OdbcDataAdapter
        Dim myCommand As OdbcCommand
        Dim MyDataReader As OdbcDataReader


        Dim i, j, k As Integer
        Dim myProgressBar1 As ProgressBar

        Dim sql As String

        Dim str거래일자 As String

        Dim sort1 As String

        Dim strNew분류명 As String
        Dim strOld분류코드 As String
        Dim d매입금액_분류소계 As Double
        Dim d매입소계수량 As Double
        Dim d매출소계수량 As Double
        Dim d매출금액_분류소계 As Double
        Dim d매출원가_분류소계 As Double
        Dim d매출손익금액_분류소계 As Double
        Dim d매출금액2_분류소계 As Double
        Dim d매출원가2_분류소계 As Double
        Dim d매출손익금액2_분류소계 As Double
        Dim d부가세율 As Double
        Dim str폐기여부 As String = "N"

        Dim d금액 As Double
        Dim d매출금액 As Double
        Dim d매출원가 As Double
        Dim d매출손익률 As Double
        Dim d매출손익률2 As Double

        Dim MyDataRow As DataRow
        Dim MyDataSet As New DataTable

        Dim bOK As Boolean = True


        ' Turns the configured VAT percentage into a multiplier used both inside the SQL and in
        ' the row math, e.g. a rate of 10 gives (10 + 100) / 100 = 1.1.
        d부가세율 = (Common.g_작업환경.d부가세율 + 100) / 100

        ' The progress bar exists only when a status bar was passed. Every later use of
        ' myProgressBar1 sits behind this same Nothing check.
        If Not sb1 Is Nothing Then
            myProgressBar1 = cls공통.newProgressBar(Nothing)

            myProgressBar1.Parent = sb1
            myProgressBar1.Visible = False
        End If

        Try
            ' Refuses to run the query for this screen when the database manager reports it cannot
            ' take one now. The progress bar is disposed before the early return.
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                If Not sb1 Is Nothing Then myProgressBar1.Dispose()
                Return False
            End If

            spread.ActiveSheet.RowCount = 0

            With 검색조건
                ' Called before any of the 검색조건 totals below are added to with +=.
                .initResult()
            End With


            ' Prepares the shared command used for the query. resetodbcCmd is called with the same
            ' pair on both the success path and the error path.
            DatabaseManager.setodbcCmd(myCommand, MyDataReader)
            myCommand.CommandTimeout = Common.g_작업환경.DB_TIMEOUT_집계


            ' The literal "전체" in the rep filter means no filter. It becomes an empty string, so
            ' the rep condition further down is skipped.
            If Trim(str고객담당자) = "전체" Then
                str고객담당자 = ""
            End If

            With Common.g_작업환경.m_cls상품마스터_필드정보

                sql = "SELECT "

                sql += " 고객담당자"
                ' Summary mode: the outer query re-aggregates the inner per-product rows so each
                ' rep gets a single line. Product attributes are not selected in this mode.
                If b담당자별합계 Then
                    sql += ", sum(매입수량) as 매입수량" & _
                            ", avg(평균매입단가) as 평균매입단가" & _
                            ", sum(매입금액) as 매입금액"

                    sql += ", sum(매출수량) as 매출수량" & _
                        ", avg(평균매출단가) as 평균매출단가" & _
                        ", sum(매출금액) as 매출금액"

                    sql += ", sum(매출금액세액미포함) as 매출금액세액미포함"

                    sql += ", sum(매출원가) as 매출원가" & _
                        ", sum(매출원가세액미포함) as 매출원가세액미포함"


                    sql += ", sum(AS선출고) as AS선출고" & _
                            ", avg(평균AS선출고단가) as 평균AS선출고단가" & _
                            ", sum(AS선출고금액) as AS선출고금액"
                Else
                    ' Detail mode selects every inner aggregate plus product attributes. Column
                    ' names come from the configured field map. When a field is not configured, an
                    ' empty or zero literal with the same alias is selected, so later lookups by
                    ' alias still find a column.
                    sql += ", 집계.*"

                    If .상품분류코드 <> "" Then

                        sql = sql + ", 상품." & .상품분류코드 & " AS 상품분류코드"


                        With Common.g_작업환경.m_cls상품분류_필드정보
                            If .분류코드 <> "" And .분류명 <> "" Then
                                sql = sql + ", 분류." & .분류명
                                ' The alias is added only when the configured column name differs
                                ' from 상품분류명, so the result column is always named 상품분류명.
                                If .분류명 <> "상품분류명" Then
                                    sql += " as 상품분류명"

                                End If

                            Else
                                sql += ", '' as 상품분류명"
                            End If
                        End With
                    Else
                        sql += ", '' as 상품분류코드"
                        sql += ", '' as 상품분류명"

                    End If

                    If .상품제조사 <> "" Then
                        sql = sql + ", 상품." & .상품제조사 & " AS 상품제조사"
                    Else
                        sql += ", '' as 상품제조사"

                    End If


                    If .상품모델명 <> "" Then
                        sql = sql + ", 상품." & .상품모델명 & " AS 상품모델명"
                    Else
                        sql += ", '' as 상품모델명"

                    End If

                    If .상품명 <> "" Then
                        sql = sql + ", 상품." & .상품명 & " as 상품명"
                    Else
                        sql += ", '' as 상품명"

                    End If

                    If .상품규격 <> "" Then
                        sql = sql + ", 상품." & .상품규격 & " as 상품규격"
                    Else
                        sql += ", '' as 상품규격"

                    End If

                    If .상품단위 <> "" Then
                        sql = sql + ", 상품." & .상품단위 & " as 상품단위"
                    Else
                        sql += ", '' as 상품단위"

                    End If

                    If .상품소매출가격 <> "" Then
                        sql = sql + ", 상품." & .상품소매출가격 & " as 상품소매출가격"
                    Else
                        sql += ", 0 as 상품소매출가격"

                    End If


                End If

                sql += " FROM "
                sql += "("
                sql += " SELECT "

                ' When 검색조건.b거래처별_영업담당 is set, the rep is taken from the joined customer
                ' credit-limit table B, matched on 거래처코드, instead of the transaction's own rep.
                ' The same choice is repeated in the WHERE filter and the GROUP BY so the three
                ' stay consistent.
                If 검색조건.b거래처별_영업담당 Then
                    sql += " B.고객담당자"
                Else
                    sql += " 입출.고객담당자"
                End If

                sql += ", 입출.상품코드"

                sql = sql + ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.수량 else 0 end) as 매입수량"
                sql = sql + ",avg(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.단가 else 0 end) as 평균매입단가"
                sql = sql + ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.합계금액 else 0 end) as 매입금액"
                sql = sql + ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.공급가 else 0 end) as 매입금액세액미포함"

                ' The sales columns count both ordinary sales slips and AS선출고 slips. AS선출고 is also
                ' summed separately further down so it can be reported on its own.
                sql = sql + ",sum(case when 입출.전표종류='" & cls전표종류.매출 & _
                            "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량 else 0 end) as 매출수량"
                sql = sql + ",avg(case when 입출.전표종류='" & cls전표종류.매출 & _
                            "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.단가 else 0 end) as 평균매출단가"

                sql = sql + ",sum(case when 입출.전표종류='" & cls전표종류.매출 & _
                        "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.합계금액 else 0 end) as 매출금액"
                sql = sql + ",sum(case when 입출.전표종류='" & cls전표종류.매출 & _
                        "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.공급가 else 0 end) as 매출금액세액미포함"

                ' The cost is quantity times 이전단가. If 이전단가 already includes VAT, 매출원가 is the raw
                ' sum and the ex-VAT figure divides it by the multiplier. Otherwise the raw sum is
                ' ex-VAT and 매출원가 multiplies it. When b매출손익계산여부_매출단가0 is off, rows whose 공급가 is 0
                ' are left out of cost.
                If Common.g_작업환경.b매출손익계산여부_매출단가0 Then
                    If Common.g_작업환경.b부가세포함매입단가 Then
                        sql = sql + ",sum(case when 입출.전표종류='" & cls전표종류.매출 & _
                            "' or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                        sql += "            then 입출.수량*입출.이전단가 else 0 end) as 매출원가"
                        sql = sql + ",sum(case when 입출.전표종류='" & cls전표종류.매출 & _
                        "' or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                        sql = sql + "            then 입출.수량*입출.이전단가 else 0 end) / " & CStr(d부가세율) & " as 매출원가세액미포함"

                    Else
                        sql = sql + ",sum(case when 입출.전표종류='" & cls전표종류.매출 & _
                            "' or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                        sql = sql + "            then 입출.수량*입출.이전단가 else 0 end) * " & CStr(d부가세율) & " as 매출원가"

                        sql = sql + ",sum(case when 입출.전표종류='" & cls전표종류.매출 & _
                        "' or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                        sql += "            then 입출.수량*입출.이전단가 else 0 end) as 매출원가세액미포함"

                    End If

                Else
                    If Common.g_작업환경.b부가세포함매입단가 Then
                        sql = sql + ",sum(case when (입출.전표종류='" & cls전표종류.매출 & _
                        "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') and 입출.공급가 <> 0"
                        sql += "            then 입출.수량*입출.이전단가 else 0 end) as 매출원가"

                        sql = sql + ",sum(case when (입출.전표종류='" & cls전표종류.매출 & _
                        "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') and 입출.공급가 <> 0"
                        sql = sql + "            then 입출.수량*입출.이전단가 else 0 end) / " & CStr(d부가세율) & " as 매출원가세액미포함"

                    Else
                        sql = sql + ",sum(case when (입출.전표종류='" & cls전표종류.매출 & _
                        "' or 입출.전표종류='" & cls전표종류.AS선출고 & "')  and 입출.공급가 <> 0"
                        sql = sql + "            then 입출.수량*입출.이전단가 else 0 end) * " & CStr(d부가세율) & " as 매출원가"

                        sql = sql + ",sum(case when (입출.전표종류='" & cls전표종류.매출 & _
                        "' or 입출.전표종류='" & cls전표종류.AS선출고 & "')  and 입출.공급가 <> 0"
                        sql += "            then 입출.수량*입출.이전단가 else 0 end) as 매출원가세액미포함"


                    End If


                End If


                sql = sql + ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량 else 0 end) as AS선출고"
                sql = sql + ",avg(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.단가 else 0 end) as 평균AS선출고단가"
                sql = sql + ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.합계금액 else 0 end) as AS선출고금액"


                sql = sql + " FROM " & TBLNAME_매입매출장 & " AS 입출"
                If 검색조건.b거래처별_영업담당 Then
                    sql = sql + " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS B ON 입출.거래처코드=B.거래처코드"
                End If
                sql = sql + " WHERE "

                sql = sql + "     입출.자료종류='0'"


                ' The date bounds are inclusive. They are written with ToShortDateString and
                ' wrapped in DatabaseManager.DATE_QT on both sides.
                sql = sql + " AND 입출.거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
                sql = sql + " AND 입출.거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DatabaseManager.DATE_QT
                With 검색조건
                    ' Builds an OR list of the slip types that were chosen. Choosing sales also
                    ' brings in AS선출고 slips. If neither purchase nor sales is chosen, the list
                    ' stays empty and no slip-type condition is added.
                    str거래일자 = ""
                    If .b매입 Then
                        If str거래일자 <> "" Then str거래일자 += " OR "
                        str거래일자 = str거래일자 + " 입출.전표종류='" & cls전표종류.매입 & "'"

                    End If
                    If .b매출 Then
                        If str거래일자 <> "" Then str거래일자 += " OR "
                        str거래일자 = str거래일자 + " 입출.전표종류='" & cls전표종류.매출 & "'"
                        str거래일자 = str거래일자 + " OR 입출.전표종류='" & cls전표종류.AS선출고 & "'"

                    End If


                    If str거래일자 <> "" Then
                        sql = sql + " AND (" & str거래일자 & ")"
                    End If


                End With


                sql = sql + " and 입출.폐기여부='" & str폐기여부 & "'"

                ' A nonzero warehouse number acts as True under Option Strict Off, so 0 means all
                ' warehouses.
                If 검색조건.창고번호 Then
                    sql = sql + " and 입출.창고번호=" & CStr(검색조건.창고번호)
                End If

                If str고객담당자 <> "" Then
                    If 검색조건.b거래처별_영업담당 Then
                        ' Single quotes in the rep name are doubled before the name is embedded in
                        ' the SQL literal.
                        sql = sql + " and B.고객담당자='" & Replace(str고객담당자, "'", "''") & "'"
                    Else
                        sql = sql + " and 입출.고객담당자='" & Replace(str고객담당자, "'", "''") & "'"
                    End If
                End If

                sql = sql + " GROUP BY"
                If 검색조건.b거래처별_영업담당 Then
                    sql = sql + " B.고객담당자"
                Else
                    sql = sql + " 입출.고객담당자"

                End If

                sql = sql + ", 입출.상품코드"

                sql = sql + ") AS 집계"

                ' Both joins are LEFT JOINs, so aggregated rows whose product code has no master
                ' or classification record are still returned. In that case their attribute
                ' columns are empty.
                sql = sql + " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON 집계.상품코드=상품." & .상품코드

                If .상품분류코드 <> "" Then
                    Dim 분류코드 As String
                    분류코드 = .상품분류코드
                    With Common.g_작업환경.m_cls상품분류_필드정보
                        If .분류코드 <> "" Then
                            sql = sql + " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류" & _
                                        " ON 상품." & 분류코드 & "=분류." & .분류코드

                        End If


                    End With
                End If

                ' The detail rows are ordered by rep, then by classification, maker and name where
                ' those fields are configured. The subtotal logic in the row loop relies on this
                ' ordering, because it emits a subtotal whenever the classification code changes
                ' between consecutive rows.
                If b담당자별합계 = False Then
                    sql = sql + " ORDER BY 고객담당자"


                    sort1 = ""

                    If .상품분류코드 <> "" Then
                        If sort1 <> "" Then sort1 += ","
                        sort1 = sort1 + " 상품." & .상품분류코드

                    End If

                    If .상품제조사 <> "" Then
                        If sort1 <> "" Then sort1 += ","
                        sort1 = sort1 + " 상품." & .상품제조사

                    End If
                    If .상품명 <> "" Then
                        If sort1 <> "" Then sort1 += ","
                        sort1 = sort1 + " 상품." & .상품명
                    End If

                    If sort1 <> "" Then
                        sql = sql + ", " & sort1

                    End If

                Else
                    ' This outer GROUP BY is what collapses the per-product inner rows into one
                    ' row per rep.
                    sql += " GROUP BY 고객담당자" & _
                            " ORDER BY 고객담당자"
                End If
            End With


            myCommand.CommandText = sql
            If Not sb1 Is Nothing Then
                sb1.Text = "검색중..."

                Application.DoEvents()
            End If

            MyDataSet.Clear()

            MyOdbcDa.SelectCommand = myCommand

            ' The whole result is loaded into memory before any spread rows are written, so the
            ' progress bar only tracks spread filling, not the query itself.
            MyOdbcDa.Fill(MyDataSet)

            If Not sb1 Is Nothing Then
                sb1.Text = ""


                myProgressBar1.Show()




                Application.DoEvents()

            End If

            '입력 테이블 레코드 수-----------------------------------------------------------------------------------
            Dim rCnt As Integer
            ' The row count stored in 검색조건 is the number of query rows. It does not count the
            ' subtotal rows inserted into the sheet.
            rCnt = MyDataSet.Rows.Count


            검색조건.n자료개수 = rCnt

            ' A sentinel value that no classification code is expected to match. It makes the
            ' first row start a new group without writing an empty subtotal row above it.
            strOld분류코드 = "strOld분류코드"

            d매입소계수량 = 0
            d매입금액_분류소계 = 0
            d매출소계수량 = 0
            d매출금액_분류소계 = 0
            d매출금액2_분류소계 = 0
            d매출원가_분류소계 = 0
            d매출원가2_분류소계 = 0
            d매출손익금액_분류소계 = 0
            d매출손익금액2_분류소계 = 0

            ' k is the next sheet row to write. Data rows and subtotal rows both insert at k and
            ' then advance it, so the sheet is filled in order.
            k = 0

            For j = 0 To rCnt - 1 '진행
                MyDataRow = MyDataSet.Rows(j)


                If Not sb1 Is Nothing Then
                    ' Updates the bar only when the integer percentage is a multiple of 10, to
                    ' limit the DoEvents calls. For example, with rCnt = 50, j = 5 gives CInt(10)
                    ' = 10 and triggers an update.
                    If CInt(j / rCnt * 100) Mod 10 = 0 Then
                        myProgressBar1.Value = CInt(j / rCnt * 100)

                        Application.DoEvents()
                    End If


                End If

                ' When classification subtotals are on and this row's 상품분류코드 differs from the
                ' previous row's, the previous group's subtotal is written first, unless this is
                ' the first group. Then the accumulators are reset for the new group.
                If 검색조건.b분류별집계 AndAlso strOld분류코드 <> cls공통.checknull(MyDataRow("상품분류코드"), "S") Then
                    If strOld분류코드 <> "strOld분류코드" Then


                        With spread.ActiveSheet
                            '소계 표시한다.
                            .AddRows(k, 1)


                            .Rows(k).BackColor = Color.Linen

                            .Cells(k, 4).Text = "분류 소계"

                            .Cells(k, 7).Text = cls작업환경.format_internal_qty(d매입소계수량)
                            .Cells(k, 9).Text = cls작업환경.format_internal(d매입금액_분류소계)

                            .Cells(k, 10).Text = cls작업환경.format_internal_qty(d매출소계수량)
                            .Cells(k, 12).Text = cls작업환경.format_internal(d매출금액_분류소계)
                            .Cells(k, 13).Text = cls작업환경.format_internal(d매출원가_분류소계)
                            .Cells(k, 14).Text = cls작업환경.format_internal(d매출손익금액_분류소계)
                            .Cells(k, 16).Text = cls작업환경.format_internal(d매출손익금액2_분류소계)

                            ' The subtotal margin is profit divided by the absolute cost, times
                            ' 100, rounded to 2 places. A zero cost shows 100. For example, a
                            ' profit of 220 on a cost of 1100 gives 20.
                            If d매출원가_분류소계 <> 0 Then
                                d매출손익률 = d매출손익금액_분류소계 / Math.Abs(d매출원가_분류소계)
                                d매출손익률 *= 100
                                d매출손익률 = cls작업환경.round_internal(d매출손익률, 2)
                            Else
                                d매출손익률 = 100
                            End If
                            .Cells(k, 15).Text = CStr(d매출손익률)


                            If d매출원가2_분류소계 <> 0 Then
                                d매출손익률2 = d매출손익금액2_분류소계 / Math.Abs(d매출원가2_분류소계)
                                d매출손익률2 *= 100
                                d매출손익률2 = cls작업환경.round_internal(d매출손익률2, 2)
                            Else
                                d매출손익률2 = 100
                            End If
                            .Cells(k, 17).Text = CStr(d매출손익률2)


                            k = k + 1
                        End With
                    End If

                    strOld분류코드 = cls공통.checknull(MyDataRow("상품분류코드"), "S")
                    d매입소계수량 = 0
                    d매입금액_분류소계 = 0
                    d매출소계수량 = 0
                    d매출금액_분류소계 = 0
                    d매출금액2_분류소계 = 0
                    d매출원가_분류소계 = 0
                    d매출원가2_분류소계 = 0
                    d매출손익금액_분류소계 = 0
                    d매출손익금액2_분류소계 = 0
                End If

                spread.ActiveSheet.AddRows(k, 1)
                d금액 = 0
                ' Columns are addressed by fixed index. Columns 7 to 17 hold purchase and sales
                ' figures. Column 18 is left blank, and every other column takes the result field
                ' named in strFieldArray at the same index.
                For i = 0 To col_count - 1
                    strNew분류명 = ""
                    Select Case i
                        Case 7 '매입수량
                            d금액 = CDbl(cls공통.checknull(MyDataRow(strFieldArray(i)), "D"))
                            If 검색조건.b분류별집계 Then
                                d매입소계수량 = d매입소계수량 + d금액

                            End If

                            strNew분류명 = cls작업환경.format_internal_qty(d금액)

                        Case 8 '매입단가
                            ' The unit price shown is recomputed as amount divided by quantity,
                            ' not taken from the averaged price column, and it stays blank when
                            ' the quantity is 0. For example, 110000 / 10 gives 11000.
                            If CDbl(cls공통.checknull(MyDataRow("매입수량"), "D")) <> 0 Then
                                strNew분류명 = cls작업환경.format_internal_price( _
                                                CDbl(cls공통.checknull(MyDataRow("매입금액"), "D")) _
                                                / CDbl(cls공통.checknull(MyDataRow("매입수량"), "D")))
                            End If


                        Case 9 '매입금액
                            d금액 = CDbl(cls공통.checknull(MyDataRow(strFieldArray(i)), "D"))
                            If 검색조건.b분류별집계 Then
                                d매입금액_분류소계 = d매입금액_분류소계 + d금액

                            End If

                            검색조건.매입금액합계 += d금액

                            strNew분류명 = cls작업환경.format_internal(d금액)


                        Case 10 '매출수량
                            d금액 = CDbl(cls공통.checknull(MyDataRow(strFieldArray(i)), "D"))
                            If 검색조건.b분류별집계 Then
                                d매출소계수량 = d매출소계수량 + d금액

                            End If

                            strNew분류명 = cls작업환경.format_internal_qty(d금액)

                        Case 11 '매출단가
                            If CDbl(cls공통.checknull(MyDataRow("매출수량"), "D")) <> 0 Then
                                strNew분류명 = cls작업환경.format_internal_price( _
                                                CDbl(cls공통.checknull(MyDataRow("매출금액"), "D")) _
                                                / CDbl(cls공통.checknull(MyDataRow("매출수량"), "D")))
                            End If

                        Case 12 '매출금액
                            d금액 = CDbl(cls공통.checknull(MyDataRow(strFieldArray(i)), "D"))
                            If 검색조건.b분류별집계 Then
                                d매출금액_분류소계 = d매출금액_분류소계 + d금액

                            End If

                            검색조건.매출금액합계 += d금액

                            strNew분류명 = cls작업환경.format_internal(d금액)


                            ' The AS선출고 amount is added to its grand total here, inside the
                            ' column-12 case. The total therefore depends on column 12 being
                            ' visited exactly once per row.
                            d금액 = CDbl(cls공통.checknull(MyDataRow("AS선출고금액"), "D"))

                            검색조건.AS선출고합계 += d금액


                        Case 13 '매출원가

                            ' The cost shown is the ex-VAT cost times the multiplier, not the 매출원가
                            ' column. For example, 1000 × 1.1 gives 1100. Columns 14 and 15 use
                            ' the same derivation, so cost, profit and margin agree with each
                            ' other.
                            d금액 = CDbl(cls공통.checknull(MyDataRow("매출원가세액미포함"), "D")) * d부가세율
                            strNew분류명 = cls작업환경.format_internal(d금액)


                            If 검색조건.b분류별집계 Then
                                d매출원가_분류소계 = d매출원가_분류소계 + d금액

                            End If
                            검색조건.매출원가합계 += d금액


                        Case 14 '매출손익금액
                            d매출금액 = CDbl(cls공통.checknull(MyDataRow("매출금액"), "D"))

                            d금액 = d매출금액 - CDbl(cls공통.checknull(MyDataRow("매출원가세액미포함"), "D")) * d부가세율
                            If 검색조건.b분류별집계 Then
                                d매출손익금액_분류소계 = d매출손익금액_분류소계 + d금액

                            End If
                            검색조건.매출손익합계 += d금액

                            strNew분류명 = cls작업환경.format_internal(d금액)
                            ' Negative profit is shown in blue.
                            If d금액 < 0 Then
                                spread.ActiveSheet.Cells(k, i).ForeColor = Color.Blue

                            End If


                        Case 15 '매출손익율
                            d매출금액 = CDbl(cls공통.checknull(MyDataRow("매출금액"), "D"))
                            d매출원가 = CDbl(cls공통.checknull(MyDataRow("매출원가세액미포함"), "D")) * d부가세율

                            d금액 = d매출금액 - d매출원가
                            ' The margin is (sales - cost) / |cost| × 100. For example, sales of
                            ' 1320 against a cost of 1100 gives 20. A zero cost is shown as 100.
                            If d매출원가 <> 0 Then
                                d금액 = d금액 / Math.Abs(d매출원가)
                                d금액 = d금액 * 100
                                d금액 = cls작업환경.round_internal(d금액)


                            Else
                                d금액 = 100
                            End If

                            strNew분류명 = cls작업환경.format_internal(d금액, 2)

                        ' Column 16 works entirely ex-VAT. It also feeds the ex-VAT sales and cost
                        ' accumulators that the subtotal margin in column 17 of the subtotal row
                        ' and the final grand totals depend on.
                        Case 16 '매출손익금액(세액미포함)
                            d매출금액 = CDbl(cls공통.checknull(MyDataRow("매출금액세액미포함"), "D"))
                            If 검색조건.b분류별집계 Then
                                d매출금액2_분류소계 = d매출금액2_분류소계 + d매출금액

                            End If

                            검색조건.매출금액합계2 += d매출금액

                            d매출원가 = CDbl(cls공통.checknull(MyDataRow("매출원가세액미포함"), "D"))
                            If 검색조건.b분류별집계 Then
                                d매출원가2_분류소계 = d매출원가2_분류소계 + d매출원가

                            End If

                            검색조건.매출원가합계2 += d매출원가

                            d금액 = d매출금액 - d매출원가
                            If 검색조건.b분류별집계 Then
                                d매출손익금액2_분류소계 = d매출손익금액2_분류소계 + d금액

                            End If
                            검색조건.매출손익합계2 += d금액

                            strNew분류명 = cls작업환경.format_internal(d금액)
                            If d금액 < 0 Then
                                spread.ActiveSheet.Cells(k, i).ForeColor = Color.Blue

                            End If

                        Case 17 '매출손익율
                            d매출금액 = CDbl(cls공통.checknull(MyDataRow("매출금액세액미포함"), "D"))
                            d매출원가 = CDbl(cls공통.checknull(MyDataRow("매출원가세액미포함"), "D"))

                            d금액 = d매출금액 - d매출원가
                            If d매출원가 <> 0 Then
                                d금액 = d금액 / Math.Abs(d매출원가)
                                d금액 = d금액 * 100
                                d금액 = cls작업환경.round_internal(d금액)


                            Else
                                d금액 = 100
                            End If

                            strNew분류명 = cls작업환경.format_internal(d금액, 2)
                        Case 18


                        Case Else
                            d금액 = 0
                            If b담당자별합계 Then
                                ' In summary mode only the rep name is read from the row. Other
                                ' configured fields are left blank because the summary query does
                                ' not select product attributes.
                                If strFieldArray(i) = "고객담당자" Then
                                    strNew분류명 = cls공통.checknull(MyDataRow(strFieldArray(i)), "S")

                                End If
                            ElseIf strFieldArray(i) <> "" Then
                                strNew분류명 = cls공통.checknull(MyDataRow(strFieldArray(i)), "S")
                            End If

                    End Select
                    spread.ActiveSheet.Cells(k, i).Text = strNew분류명

                Next


                k = k + 1
            Next
            ' Writes the last group's subtotal after the loop. It is written only if a quantity or
            ' amount subtotal is nonzero, so nothing appears when classification subtotals are
            ' off, since the accumulators then stay 0.
            If d매입소계수량 <> 0 Or _
                d매입금액_분류소계 <> 0 Or _
                d매출소계수량 <> 0 Or _
                d매출금액_분류소계 <> 0 Then


                With spread.ActiveSheet
                    '소계 표시한다.
                    .AddRows(k, 1)


                    .Rows(k).BackColor = Color.Linen

                    .Cells(k, 4).Text = "분류 소계"

                    .Cells(k, 7).Text = cls작업환경.format_internal_qty(d매입소계수량)
                    .Cells(k, 9).Text = cls작업환경.format_internal(d매입금액_분류소계)

                    .Cells(k, 10).Text = cls작업환경.format_internal_qty(d매출소계수량)
                    .Cells(k, 12).Text = cls작업환경.format_internal(d매출금액_분류소계)
                    .Cells(k, 13).Text = cls작업환경.format_internal(d매출원가_분류소계)
                    .Cells(k, 14).Text = cls작업환경.format_internal(d매출손익금액_분류소계)
                    .Cells(k, 16).Text = cls작업환경.format_internal(d매출손익금액2_분류소계)

                    If d매출원가_분류소계 <> 0 Then
                        d매출손익률 = d매출손익금액_분류소계 / Math.Abs(d매출원가_분류소계)
                        d매출손익률 *= 100
                        d매출손익률 = cls작업환경.round_internal(d매출손익률, 2)
                    Else
                        d매출손익률 = 100
                    End If
                    .Cells(k, 15).Text = CStr(d매출손익률)


                    If d매출원가2_분류소계 <> 0 Then
                        d매출손익률2 = d매출손익금액2_분류소계 / Math.Abs(d매출원가2_분류소계)
                        d매출손익률2 *= 100
                        d매출손익률2 = cls작업환경.round_internal(d매출손익률2, 2)
                    Else
                        d매출손익률2 = 100
                    End If
                    .Cells(k, 17).Text = CStr(d매출손익률2)


                    k = k + 1
                End With
            End If

            ' The VAT-included cost and profit grand totals built up row by row are replaced here
            ' by the ex-VAT totals times the multiplier, rounded. This keeps those two totals
            ' consistent with the ex-VAT figures.
            MyDataSet.Clear()


            검색조건.매출원가합계 = cls작업환경.round_internal(검색조건.매출원가합계2 * d부가세율)
            검색조건.매출손익합계 = cls작업환경.round_internal(검색조건.매출손익합계2 * d부가세율)


        Catch ex As Exception
            bOK = False

            ' Releases the command, hides and disposes the progress bar, and refreshes the status
            ' bar before rethrowing. This matches the cleanup done on the success path below.
            DatabaseManager.resetodbcCmd(myCommand, MyDataReader)

            If Not sb1 Is Nothing Then
                myProgressBar1.Visible = False
                myProgressBar1.Dispose()
            End If

            If Not sb1 Is Nothing Then
                sb1.Refresh()

            End If
            ' The original exception is wrapped with its full ToString text, including the stack
            ' trace, as the new message.
            Throw New Exception(ex.ToString)

        End Try

        ' The cleanup on the success path mirrors the Catch block. Running it on both paths is
        ' what releases the command and progress bar however the method ends.
        DatabaseManager.resetodbcCmd(myCommand, MyDataReader)

        If Not sb1 Is Nothing Then
            myProgressBar1.Visible = False
            myProgressBar1.Dispose()
        End If

        If Not sb1 Is Nothing Then
            sb1.Refresh()

        End If

        Return bOK

    End Function

End Class
