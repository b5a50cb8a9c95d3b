' Builds and shows a product sales profit summary by customer in a FarPoint spread. One SQL query
' groups voucher rows by customer contact, customer and product in a derived table called 집계, then
' an outer query joins master tables and either totals per customer or contact, or lists
' per-product rows. The rows are read into a DataTable and copied column by column into the sheet,
' with optional category subtotal rows. Running totals are added into the 검색조건 object as rows are
' written. The status bar and progress bar are updated only when a StatusBar is passed.
Option Strict Off
Option Explicit On

Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports VB = Microsoft.VisualBasic

Partial Public Class cls매입매출장

    ''' <summary>
    ''' Returns True after the sheet is filled. A False result comes only from the early exit when
    ''' g_canDoQuery refuses, because that path leaves the function's own return value unassigned.
    ''' strFieldArray(c) names the DataTable column shown in sheet column c, and col_count sets how
    ''' many columns are written. b품목별집계 selects product-level rows. b담당자별합계 drops the customer
    ''' columns and groups by contact instead.
    ''' </summary>
    Function loadSpread상품별매출손익집계표_거래처별(ByVal scrid As String, ByRef sb1 As StatusBar, ByRef spread As FarPoint.Win.Spread.FpSpread, ByRef strFieldArray() As String, ByVal col_count As Integer, ByRef 검색조건 As cls매입매출장검색조건, ByVal b품목별집계 As Boolean, ByVal str고객담당자 As String, ByVal b담당자별합계 As Boolean) As Boolean
        Dim adapter As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader
        Dim r As DataRow
        Dim dt As New DataTable
        Dim c As Integer
        Dim b As Boolean
        Dim 집계개수, j As Integer

        Dim strbuf As String

        ' qty, sno and price are scratch values reused by the column cases. amt_calc holds the
        ' value each case formats into the cell.
        Dim qty, sno, price, amt_calc As Double

        Dim pb As ProgressBar

        Dim strSelect As String
        Dim v As Integer

        ' Holds the category code of the current subtotal group. It starts at the sentinel string
        ' so the first data row starts a group without writing a subtotal row.
        Dim strOldGroup As String

        ' VAT multiplier. For example, a d부가세율 of 10 gives (10 + 100) / 100 = 1.1. It scales cost
        ' both inside the SQL text and in the per-row profit math.
        Dim 부가세율 As Double

        ' Per-category running sums. They are written to a Linen-coloured subtotal row whenever
        ' the category changes and again after the last row. They are reset to zero after each
        ' subtotal.
        Dim 매입금액합계_분류 As Double
        Dim 매출금액합계D_분류 As Double
        Dim 매입수량합계_분류 As Double
        Dim 매출수량합계_분류 As Double
        Dim 매출금액합계_분류 As Double
        Dim 매출원가합계_분류 As Double
        Dim 매출손익합계_분류 As Double
        Dim 매출원가합계D_분류 As Double
        Dim 매출손익합계D_분류 As Double

        ' Only rows whose 폐기여부 equals this value are included.
        Dim str폐기포함 As String

        b = True

        부가세율 = (g_작업환경.d부가세율 + 100) / 100

        str폐기포함 = "N"

        ' The progress bar is created and parented only when a status bar exists. Every later use
        ' of pb is guarded by the same sb1 check.
        If VB.IsNothing(sb1) = False Then
            pb = newProgressBar(Nothing)
            pb.Parent = sb1
            pb.Visible = False
        End If

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Exit Function
            End If

            ' Rows are inserted from index j = 0 upward, so the sheet must start empty.
            spread.ActiveSheet.RowCount = 0

            With 검색조건
                ' The 검색조건 totals below are increased with +=, so they build on whatever
                ' initResult leaves.
                .initResult()
            End With

            strbuf = " < "
            With 검색조건
                If .시작일자.Month = 1 And .시작일자.Day = 1 Then
                    strbuf = " <= "
                End If
            End With


            ' "전체" means no contact filter. An empty string skips both the WHERE clause and the
            ' parameter.
            If Trim(str고객담당자) = "전체" Then
                str고객담당자 = ""
            End If

            ' cmd and rs are set up by reference. Both exit paths release them through
            ' resetodbcCmd.
            setodbcCmd(cmd, rs)
            cmd.CommandTimeout = g_작업환경.DB_TIMEOUT_집계

            Dim str거래처코드, s담당자 As String
            With g_작업환경
                str거래처코드 = .m_cls거래처마스터_필드정보.거래처코드
                s담당자 = .m_cls거래처마스터_필드정보.고객담당자
            End With

            With g_작업환경.m_cls상품마스터_필드정보
                ' Outer query over the derived table 집계. Which columns it selects and how it
                ' groups depend on b품목별집계 and b담당자별합계.
                strSelect =
                    "SELECT " _
                    & " 집계.고객담당자"

                ' With per-contact totals the outer grouping no longer keeps customers, so the
                ' customer name is not selected.
                If b담당자별합계 = False Then
                    strSelect = strSelect _
                        & ", 거래처." & g_작업환경.m_cls거래처마스터_필드정보.거래처명
                    ' The alias makes the name readable as "거래처명" from the DataTable even when the
                    ' master uses a different column name.
                    If g_작업환경.m_cls거래처마스터_필드정보.거래처명 <> "거래처명" Then strSelect = strSelect & " AS 거래처명"
                End If
                ' Customer or contact totals. The per-product inner rows are summed again, and the
                ' averages become averages of the per-product averages.
                If b품목별집계 = False Then
                    If b담당자별합계 = False Then strSelect = strSelect & ", 집계.거래처코드"
                    strSelect = strSelect _
                    & ", sum(매입수량) as 매입수량, avg(평균매입단가) as 평균매입단가, sum(매입금액) as 매입금액" _
                    & ", sum(매출수량) as 매출수량, avg(평균매출단가) as 평균매출단가, sum(매출금액) as 매출금액" _
                    & ", sum(매출금액세액미포함) as 매출금액세액미포함" _
                    & ", sum(매출원가) as 매출원가, sum(매출원가세액미포함) as 매출원가세액미포함" _
                    & ", sum(AS선출고) as AS선출고, avg(평균AS선출고단가) as 평균AS선출고단가, sum(AS선출고금액) as AS선출고금액"
                Else
                    ' Product rows per customer. Each inner row passes through unchanged, so no
                    ' aggregate functions are needed.
                    If b담당자별합계 = False Then
                        strSelect = strSelect & ", 집계.거래처코드"
                        strSelect = strSelect _
                        & ", 집계.상품코드" _
                        & ", 매입수량, 평균매입단가, 매입금액" _
                        & ", 매출수량, 평균매출단가, 매출금액" _
                        & ", 매출금액세액미포함" _
                        & ", 매출원가, 매출원가세액미포함" _
                        & ", AS선출고, 평균AS선출고단가, AS선출고금액"
                    Else
                        ' Per-contact product rows. Inner rows for the same contact and product
                        ' are summed across customers by the outer GROUP BY at the end.
                        strSelect = strSelect _
                        & ", 집계.상품코드" _
                        & ", sum(매입수량) as 매입수량, avg(평균매입단가) as 평균매입단가, sum(매입금액) as 매입금액" _
                        & ", sum(매출수량) as 매출수량, avg(평균매출단가) as 평균매출단가, sum(매출금액) as 매출금액" _
                        & ", sum(매출금액세액미포함) as 매출금액세액미포함" _
                        & ", sum(매출원가) as 매출원가, sum(매출원가세액미포함) as 매출원가세액미포함" _
                        & ", sum(AS선출고) as AS선출고, avg(평균AS선출고단가) as 평균AS선출고단가, sum(AS선출고금액) as AS선출고금액"
                    End If
                    ' Product descriptive columns come from the product master. When a field is
                    ' not configured, an empty literal is selected instead, so every expected
                    ' column name still exists in the result.
                    If .상품분류코드 <> "" Then
                        strSelect = strSelect & ", 상품." & .상품분류코드 & " AS 상품분류코드" 'cls상품마스터.상품분류코드, cls상품분류.분류명
                        With g_작업환경.m_cls상품분류_필드정보
                            If .분류코드 <> "" And .분류명 <> "" Then
                                strSelect = strSelect & ", 분류." & .분류명
                                If .분류명 <> "상품분류명" Then strSelect = strSelect & " as 상품분류명"
                            Else
                                ' The category name needs both a code field and a name field in
                                ' the category master, which matches the condition on the category
                                ' join below.
                                strSelect = strSelect & ", '' as 상품분류명"
                            End If
                        End With
                    Else
                        strSelect = strSelect & ", '' as 상품분류코드"
                        strSelect = strSelect & ", '' as 상품분류명"
                    End If
                    If .상품제조사 <> "" Then
                        strSelect = strSelect & ", 상품." & .상품제조사 & " AS 상품제조사"
                    Else
                        strSelect = strSelect & ", '' as 상품제조사"
                    End If
                    If .상품모델명 <> "" Then
                        strSelect = strSelect & ", 상품." & .상품모델명 & " AS 상품모델명"
                    Else
                        strSelect = strSelect & ", '' as 상품모델명"
                    End If
                    If .상품명 <> "" Then
                        strSelect = strSelect & ", 상품." & .상품명 & " as 상품명"
                    Else
                        strSelect = strSelect & ", '' as 상품명"
                    End If
                    If .상품규격 <> "" Then
                        strSelect = strSelect & ", 상품." & .상품규격 & " as 상품규격"
                    Else
                        strSelect = strSelect & ", '' as 상품규격"
                    End If
                    If .상품단위 <> "" Then
                        strSelect = strSelect & ", 상품." & .상품단위 & " as 상품단위"
                    Else
                        strSelect = strSelect & ", '' as 상품단위"
                    End If
                    If .상품소매출가격 <> "" Then
                        strSelect = strSelect & ", 상품." & .상품소매출가격 & " as 상품소매출가격"
                    Else
                        ' Price placeholder is numeric 0 rather than an empty string.
                        strSelect = strSelect & ", 0 as 상품소매출가격"
                    End If
                End If


                ' The inner derived table has one row per contact, customer and product code. CASE
                ' expressions split purchase, sales and AS pre-release amounts into separate
                ' columns.
                strSelect = strSelect _
                    & " FROM " _
                    & "(" _
                    & " SELECT "

                ' With b거래처별_영업담당 the contact comes from the joined table B, keyed by customer
                ' code, instead of from each voucher row.
                If 검색조건.b거래처별_영업담당 = True Then
                    strSelect = strSelect & " B.고객담당자"
                Else
                    strSelect = strSelect & " 입출.고객담당자"
                End If

                strSelect = strSelect & ", 입출.거래처코드"
                strSelect = strSelect & ", 입출.상품코드"


                ' Purchase figures. Rows of other voucher types add 0 to the sums.
                strSelect = strSelect & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.수량 else 0 end) as 매입수량"
                strSelect = strSelect & ",avg(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.단가 else 0 end) as 평균매입단가"
                strSelect = strSelect & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.합계금액 else 0 end) as 매입금액"
                strSelect = strSelect & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.합계금액 else 0 end) as 매입금액세액미포함"


                ' Sales figures count both 매출 and AS선출고 vouchers.
                strSelect = strSelect & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량 else 0 end) as 매출수량"
                strSelect = strSelect & ",avg(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.단가 else 0 end) as 평균매출단가"
                strSelect = strSelect & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.합계금액 else 0 end) as 매출금액"
                strSelect = strSelect & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.공급가 else 0 end) as 매출금액세액미포함"
                ' Cost of sales is quantity × 이전단가. When 이전단가 already includes VAT, the untaxed
                ' figure is that sum divided by 부가세율. Otherwise the taxed figure is the sum
                ' multiplied by it. Either way, 매출원가세액미포함 is on an untaxed basis.
                If g_작업환경.b매출손익계산여부_매출단가0 = True Then
                    If g_작업환경.b부가세포함매입단가 = True Then
                        '부가세포함 매입단가
                        strSelect = strSelect & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                        '2016.6.15 품목선택으로 조회시 매출손익 틀어지는 오류 수정
                        strSelect = strSelect & "            then 입출.수량*입출.이전단가 else 0 end) as 매출원가"
                        strSelect = strSelect & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                        strSelect = strSelect & "            then 입출.수량*입출.이전단가 else 0 end) / " & 부가세율 & " as 매출원가세액미포함"
                    Else
                        '부가세비포함 매입단가
                        strSelect = strSelect & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                        strSelect = strSelect & "            then 입출.수량*입출.이전단가 else 0 end) * " & 부가세율 & " as 매출원가"
                        strSelect = strSelect & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                        strSelect = strSelect & "            then 입출.수량*입출.이전단가 else 0 end) as 매출원가세액미포함"
                    End If
                Else
                    ' When b매출손익계산여부_매출단가0 is off, rows whose 공급가 is 0 add nothing to cost.
                    If g_작업환경.b부가세포함매입단가 = True Then
                        '부가세포함 매입단가
                        strSelect = strSelect & ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') and 입출.공급가 <> 0"
                        strSelect = strSelect & "            then 입출.수량*입출.이전단가 else 0 end) as 매출원가"
                        strSelect = strSelect & ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') and 입출.공급가 <> 0"
                        strSelect = strSelect & "            then 입출.수량*입출.이전단가 else 0 end) / " & 부가세율 & " as 매출원가세액미포함"
                    Else
                        '부가세비포함 매입단가
                        strSelect = strSelect & ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') " & " and 입출.공급가 <> 0"
                        strSelect = strSelect & "            then 입출.수량*입출.이전단가 else 0 end) * " & 부가세율 & " as 매출원가"
                        strSelect = strSelect & ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') " & " and 입출.공급가 <> 0"
                        strSelect = strSelect & "            then 입출.수량*입출.이전단가 else 0 end) as 매출원가세액미포함"
                    End If
                End If

                ' AS pre-release figures are also reported separately, even though they are
                ' already included in the sales columns.
                strSelect = strSelect & ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량 else 0 end) as AS선출고"
                strSelect = strSelect & ",avg(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.단가 else 0 end) as 평균AS선출고단가"
                strSelect = strSelect & ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.합계금액 else 0 end) as AS선출고금액"


                strSelect = strSelect _
                    & " FROM " & TBLNAME_매입매출장 & " AS 입출"
                ' LEFT JOIN keeps vouchers whose customer has no row in B. Their contact is then
                ' NULL.
                If 검색조건.b거래처별_영업담당 = True Then _
                    strSelect = strSelect & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS B ON 입출.거래처코드=B.거래처코드"

                ' Only 자료종류 '0' rows are included. Both date bounds are inclusive and are written
                ' as quoted short date strings.
                strSelect = strSelect _
                    & " WHERE " _
                    & "     입출.자료종류='0'" _
                    & " AND 입출.거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT _
                    & " AND 입출.거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DatabaseManager.DATE_QT

                ' Builds an OR list of the requested voucher types. If neither purchases nor sales
                ' is selected, no type filter is added.
                strbuf = ""
                With 검색조건
                    If .b매입 = True Then
                        If strbuf <> "" Then strbuf = strbuf & " OR "
                        strbuf = strbuf & " 입출.전표종류='" & cls전표종류.매입 & "'"
                    End If
                    If .b매출 = True Then
                        If strbuf <> "" Then strbuf = strbuf & " OR "
                        strbuf = strbuf & " 입출.전표종류='" & cls전표종류.매출 & "'"
                        strbuf = strbuf & " OR 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                    End If
                    If strbuf <> "" Then
                        strSelect = strSelect & " AND (" & strbuf & ")"
                    End If
                End With

                strSelect = strSelect _
                    & " and 입출.폐기여부='" & str폐기포함 & "'"


                ' Warehouse number 0 means all warehouses.
                If 검색조건.창고번호 <> 0 Then
                    strSelect = strSelect & " and 입출.창고번호=" & 검색조건.창고번호
                End If

                ' The "?" is positional under ODBC. It is the only marker in the query, so the
                ' single parameter added here binds to it.
                If str고객담당자 <> "" Then
                    If 검색조건.b거래처별_영업담당 = True Then
                        strSelect = strSelect & " and B.고객담당자=?"
                    Else
                        strSelect = strSelect & " and 입출.고객담당자=?"
                    End If
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@고객담당자", str고객담당자)
                End If

                ' This grouping defines the 집계 rows and must match the three non-aggregated inner
                ' columns.
                strSelect = strSelect & " GROUP BY "

                If 검색조건.b거래처별_영업담당 = True Then
                    strSelect = strSelect & " B.고객담당자"
                Else
                    strSelect = strSelect & " 입출.고객담당자"
                End If

                strSelect = strSelect & ", 입출.거래처코드"
                strSelect = strSelect & ", 입출.상품코드"

                strSelect = strSelect & ") AS 집계"


                ' Product and category joins are needed only in product mode, because only that
                ' mode selects product columns.
                If b품목별집계 Then
                    strSelect = strSelect & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON 집계.상품코드=상품." & .상품코드 'cls상품마스터.상품코드

                    If .상품분류코드 <> "" Then
                        Dim com분류코드 As String = .상품분류코드
                        With g_작업환경.m_cls상품분류_필드정보
                            If .분류코드 <> "" Then _
                                strSelect = strSelect & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품." & com분류코드 & "=분류." & .분류코드
                        End With
                    End If
                End If

                ' The customer join is always added, since the customer-level outer grouping and
                ' ordering use the customer name.
                With g_작업환경.m_cls거래처마스터_필드정보
                    strSelect = strSelect & " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처 ON 집계.거래처코드=거래처." & .거래처코드 'cls거래처마스터.거래처코드
                End With


                ' In product mode, strbuf collects customer, category, maker and product-name
                ' columns. It drives the ORDER BY, and in contact mode the GROUP BY too. Ordering
                ' by category within each customer, or within each contact, keeps a category's
                ' rows together for the subtotal logic.
                If b품목별집계 = True Then
                    strbuf = ""
                    If b담당자별합계 = False Then
                        With g_작업환경.m_cls거래처마스터_필드정보
                            strbuf = strbuf & " 거래처." & .거래처명 & ", 집계.거래처코드"
                        End With
                    End If
                    If .상품분류코드 <> "" Then
                        If strbuf <> "" Then
                            strbuf = strbuf & ","
                        End If
                        strbuf = strbuf & " 상품." & .상품분류코드
                    End If
                    If .상품제조사 <> "" Then
                        If strbuf <> "" Then
                            strbuf = strbuf & ","
                        End If
                        strbuf = strbuf & " 상품." & .상품제조사
                    End If
                    If strbuf <> "" Then
                        strbuf = strbuf & ","
                    End If
                    strbuf = strbuf & " 상품." & .상품명
                    If strbuf <> "" Then
                        ' The outer GROUP BY must list every non-aggregated selected column, which
                        ' is why each optional product field is repeated here.
                        If b담당자별합계 Then
                            strSelect = strSelect & " GROUP BY "
                            strSelect = strSelect & "집계.고객담당자, " & strbuf & ", 집계.상품코드"
                            If .상품모델명 <> "" Then
                                strSelect = strSelect & ", 상품." & .상품모델명
                            End If
                            If .상품규격 <> "" Then
                                strSelect = strSelect & ", 상품." & .상품규격
                            End If
                            If .상품단위 <> "" Then
                                strSelect = strSelect & ", 상품." & .상품단위
                            End If
                            If .상품소매출가격 <> "" Then
                                strSelect = strSelect & ", 상품." & .상품소매출가격
                            End If
                            With g_작업환경.m_cls상품분류_필드정보
                                If .분류코드 <> "" And .분류명 <> "" Then
                                    strSelect = strSelect & ", 분류." & .분류명
                                End If
                            End With
                        End If
                        strSelect = strSelect & " ORDER BY "
                        If b담당자별합계 = False Then
                            strSelect = strSelect & strbuf
                        Else
                            strSelect = strSelect & "집계.고객담당자, " & strbuf
                        End If
                    End If
                Else
                    ' Customer totals are grouped and ordered by contact, customer name and
                    ' customer code.
                    If b담당자별합계 = False Then
                        With g_작업환경.m_cls거래처마스터_필드정보
                            strSelect = strSelect _
                                    & " GROUP BY 집계.고객담당자"
                            strSelect = strSelect & ", 거래처." & .거래처명
                            strSelect = strSelect & ", 집계.거래처코드"

                            strSelect = strSelect _
                                & " ORDER BY 집계.고객담당자"
                            strSelect = strSelect & ", 거래처." & .거래처명
                            strSelect = strSelect & ", 집계.거래처코드"
                        End With
                    Else
                        ' Contact totals give one row per contact.
                        strSelect = strSelect _
                                & " GROUP BY 집계.고객담당자"
                        strSelect = strSelect _
                            & " ORDER BY 집계.고객담당자"
                    End If
                End If
            End With

            cmd.CommandText = strSelect

            ' DoEvents lets the status text repaint before the blocking Fill call.
            If VB.IsNothing(sb1) = False Then
                sb1.Text = "검색중..."
                System.Windows.Forms.Application.DoEvents()
            End If

            dt.Clear()
            adapter.SelectCommand = cmd
            ' Fill runs the query. Any failure goes to the Catch block, which adds the SQL text to
            ' the error.
            adapter.Fill(dt)

            If VB.IsNothing(sb1) = False Then
                sb1.Text = ""
                pb.Show()
                System.Windows.Forms.Application.DoEvents()
            End If

            집계개수 = dt.Rows.Count

            With 검색조건
                ' The row count is reported back through 검색조건.
                .n자료개수 = 집계개수
            End With

            strOldGroup = "strOld분류코드"
            매입금액합계_분류 = 0
            매출금액합계D_분류 = 0
            매입수량합계_분류 = 0
            매출수량합계_분류 = 0
            매출금액합계_분류 = 0
            매출원가합계_분류 = 0
            매출손익합계_분류 = 0
            매출원가합계D_분류 = 0
            매출손익합계D_분류 = 0

            ' j is the next sheet row and v is the DataTable row. They drift apart each time a
            ' subtotal row is inserted.
            j = 0

            For v = 0 To 집계개수 - 1
                r = dt.Rows(v)

                If VB.IsNothing(sb1) = False Then
                    ' Refreshes the bar only when the percentage rounds to a multiple of 10. For
                    ' example, with 200 rows, v = 20 gives 10 and triggers a refresh.
                    If CInt((v / 집계개수) * 100) Mod 10 = 0 Then
                        pb.Value = (v / 집계개수) * 100
                        System.Windows.Forms.Application.DoEvents()
                    End If
                End If

                ' This path reads the 상품분류코드 column, which the query selects only in product mode.
                ' A change of code first writes the previous group's subtotal row at j, then
                ' starts the new group.
                If 검색조건.b분류별집계 = True Then
                    If strOldGroup <> checknull(r("상품분류코드"), "S") Then
                        If strOldGroup <> "strOld분류코드" Then
                            With spread.ActiveSheet
                                .AddRows(j, 1)
                                .Rows(j).BackColor = Color.Linen
                                .Cells(j, 5).Text = "분류 소계"
                                .Cells(j, 8).Text = format_internal_qty(매입수량합계_분류) '매입수량
                                .Cells(j, 10).Text = format_internal(매입금액합계_분류) '매입금액
                                .Cells(j, 11).Text = format_internal_qty(매출수량합계_분류) '매출수량
                                .Cells(j, 13).Text = format_internal(매출금액합계_분류) '매출금액
                                .Cells(j, 14).Text = format_internal(매출원가합계_분류) '매출원가
                                .Cells(j, 15).Text = format_internal(매출손익합계_분류) '매출손익합계

                                .Cells(j, 17).Text = format_internal(매출손익합계D_분류) '매출손익합계
                                ' Margin is profit over the absolute cost × 100, rounded to 2
                                ' places. For example, 220 / 880 × 100 = 25.
                                Dim 매출이익율 As Double = (매출손익합계_분류 / (Math.Abs(매출원가합계_분류))) * 100
                                매출이익율 = round_internal(매출이익율, 2)
                                .Cells(j, 16).Text = 매출이익율

                                매출이익율 = (매출손익합계D_분류 / (Math.Abs(매출원가합계D_분류))) * 100
                                매출이익율 = round_internal(매출이익율, 2)
                                .Cells(j, 18).Text = 매출이익율

                                j = j + 1
                            End With
                        End If
                        ' Records the new group's code and clears its sums before the current row
                        ' is added to them.
                        strOldGroup = checknull(r("상품분류코드"), "S")
                        매입금액합계_분류 = 0
                        매출금액합계D_분류 = 0
                        매입수량합계_분류 = 0
                        매출수량합계_분류 = 0
                        매출금액합계_분류 = 0
                        매출원가합계_분류 = 0
                        매출손익합계_분류 = 0
                        매출원가합계D_분류 = 0
                        매출손익합계D_분류 = 0
                    End If
                End If

                ' The data row goes at j, below any subtotal row just inserted.
                spread.ActiveSheet.AddRows(j, 1)
                qty = 0

                ' Columns 8 to 18 hold computed figures at fixed positions. The other columns copy
                ' text by the name in strFieldArray.
                For c = 0 To col_count - 1
                    strbuf = ""

                    Select Case c
                        Case 8
                            ' Purchase quantity. Its value is added to the category sum when
                            ' subtotals are on.
                            qty = CDbl(checknull(r(strFieldArray(c)), "D"))
                            If 검색조건.b분류별집계 = True Then _
                                매입수량합계_분류 = 매입수량합계_분류 + qty
                            strbuf = format_internal_qty(qty)
                        Case 9
                            ' Average purchase price is recomputed as amount / quantity rather
                            ' than taken from the averaged column.
                            strbuf = format_internal_price(CDbl(checknull(r("매입금액"), "D")) / CDbl(checknull(r("매입수량"), "D")))
                        Case 10
                            ' Purchase amount feeds both the category sum and the overall 매입금액합계.
                            amt_calc = CDbl(checknull(r(strFieldArray(c)), "D"))
                            If 검색조건.b분류별집계 = True Then _
                                매입금액합계_분류 = 매입금액합계_분류 + amt_calc
                            검색조건.매입금액합계 = 검색조건.매입금액합계 + amt_calc
                            strbuf = format_internal(amt_calc)
                        Case 11
                            qty = CDbl(checknull(r(strFieldArray(c)), "D"))
                            If 검색조건.b분류별집계 = True Then _
                                매출수량합계_분류 = 매출수량합계_분류 + qty
                            strbuf = format_internal_qty(qty)
                        Case 12
                            ' Average sales price is sales amount / sales quantity.
                            strbuf = format_internal_price(CDbl(checknull(r("매출금액"), "D")) / CDbl(checknull(r("매출수량"), "D")))
                        Case 13
                            ' Sales amount adds to the overall sales total. The AS pre-release
                            ' amount of the same row is added to AS선출고합계 at this point.
                            amt_calc = CDbl(checknull(r(strFieldArray(c)), "D"))
                            If 검색조건.b분류별집계 = True Then _
                                매출금액합계_분류 = 매출금액합계_분류 + amt_calc
                            검색조건.매출금액합계 = 검색조건.매출금액합계 + amt_calc
                            strbuf = format_internal(amt_calc)

                            amt_calc = CDbl(checknull(r("AS선출고금액"), "D"))
                            검색조건.AS선출고합계 = 검색조건.AS선출고합계 + amt_calc
                        Case 14
                            ' Displayed cost is the untaxed cost × 부가세율, for example 800 × 1.1 =
                            ' 880, whichever VAT setting built the SQL.
                            amt_calc = CDbl(checknull(r("매출원가세액미포함"), "D"))
                            amt_calc = amt_calc * 부가세율
                            strbuf = format_internal(amt_calc)
                            If 검색조건.b분류별집계 = True Then _
                                매출원가합계_분류 = 매출원가합계_분류 + amt_calc
                            검색조건.매출원가합계 = 검색조건.매출원가합계 + amt_calc
                        Case 15
                            ' Profit is taxed sales minus taxed cost, for example 1100 − 880 =
                            ' 220. Negative profits are shown in blue.
                            sno = CDbl(checknull(r("매출금액"), "D"))

                            amt_calc = sno - (CDbl(checknull(r("매출원가세액미포함"), "D"))) * 부가세율
                            If 검색조건.b분류별집계 = True Then _
                                매출손익합계_분류 = 매출손익합계_분류 + amt_calc
                            검색조건.매출손익합계 = 검색조건.매출손익합계 + amt_calc
                            strbuf = format_internal(amt_calc)

                            If amt_calc < 0 Then spread.ActiveSheet.Cells(j, c).ForeColor = Color.Blue
                        Case 16
                            ' Margin percent uses the same figures as column 15. A cost of 0 shows
                            ' 100 instead of dividing.
                            sno = CDbl(checknull(r("매출금액"), "D"))
                            price = (CDbl(checknull(r("매출원가세액미포함"), "D"))) * 부가세율

                            amt_calc = sno - price

                            If price <> 0 Then
                                amt_calc = (amt_calc / Math.Abs(price)) * 100
                                amt_calc = round_internal(amt_calc) '2 16.06.22 추가
                            Else
                                amt_calc = 100 '2016.06.30
                            End If

                            strbuf = format_internal(amt_calc, 2)
                        Case 17
                            ' Untaxed sales, untaxed cost and their difference feed the separate
                            ' "2" totals and the D category sums.
                            sno = CDbl(checknull(r("매출금액세액미포함"), "D"))
                            If 검색조건.b분류별집계 = True Then _
                                매출금액합계D_분류 = 매출금액합계D_분류 + sno
                            검색조건.매출금액합계2 = 검색조건.매출금액합계2 + sno

                            price = CDbl(checknull(r("매출원가세액미포함"), "D"))
                            If 검색조건.b분류별집계 = True Then _
                                매출원가합계D_분류 = 매출원가합계D_분류 + price
                            검색조건.매출원가합계2 = 검색조건.매출원가합계2 + price

                            amt_calc = sno - price
                            If 검색조건.b분류별집계 = True Then _
                                매출손익합계D_분류 = 매출손익합계D_분류 + amt_calc
                            검색조건.매출손익합계2 = 검색조건.매출손익합계2 + amt_calc
                            strbuf = format_internal(amt_calc)

                            If amt_calc < 0 Then spread.ActiveSheet.Cells(j, c).ForeColor = Color.Blue
                        Case 18
                            ' Untaxed margin. For example, sales 1000 and cost 800 give (200 /
                            ' 800) × 100 = 25. A cost of 0 shows 100.
                            sno = CDbl(checknull(r("매출금액세액미포함"), "D"))
                            price = CDbl(checknull(r("매출원가세액미포함"), "D"))

                            amt_calc = sno - price
                            If price <> 0 Then
                                amt_calc = (amt_calc / Math.Abs(price)) * 100
                                amt_calc = round_internal(amt_calc) '2 16.06.22 추가
                            Else
                                amt_calc = 100 '2016.06.30
                            End If

                            strbuf = format_internal(amt_calc, 2)
                        Case 19
                            '이전단가(rs.Fields(24))
                        Case Else
                            amt_calc = 0
                            ' In product mode, any named column is copied as text. Per-contact
                            ' totals leave the customer name and code blank.
                            If b품목별집계 = True Then
                                If strFieldArray(c) <> "" Then
                                    If b담당자별합계 = True And (strFieldArray(c) = "거래처명" Or strFieldArray(c) = "거래처코드") Then
                                        'pass
                                    Else
                                        strbuf = checknull(r(strFieldArray(c)), "S")
                                    End If
                                End If
                            Else
                                '소계일때...
                                If strFieldArray(c) = "고객담당자" Or strFieldArray(c) = "거래처명" Or strFieldArray(c) = "거래처코드" Then
                                    If b담당자별합계 = False Then
                                        strbuf = checknull(r(strFieldArray(c)), "S")
                                    ElseIf strFieldArray(c) = "고객담당자" Then
                                        strbuf = checknull(r(strFieldArray(c)), "S")
                                    End If
                                End If
                            End If
                    End Select

                    ' Every column in range gets a text value, and unhandled columns receive an
                    ' empty string.
                    spread.ActiveSheet.Cells(j, c).Text = strbuf
                Next

                j = j + 1
            Next

            ' Writes the last group's subtotal. It is skipped when all four checked sums are zero,
            ' which is always the case when category subtotals are off.
            If 매입금액합계_분류 <> 0 Or 매입수량합계_분류 <> 0 Or 매출수량합계_분류 <> 0 Or 매출금액합계_분류 <> 0 Then
                With spread.ActiveSheet
                    .AddRows(j, 1)
                    .Rows(j).BackColor = Color.Linen
                    .Cells(j, 5).Text = "분류 소계"
                    .Cells(j, 8).Text = format_internal_qty(매입수량합계_분류) '매입수량
                    .Cells(j, 10).Text = format_internal(매입금액합계_분류) '매입금액
                    .Cells(j, 11).Text = format_internal_qty(매출수량합계_분류) '매출수량
                    .Cells(j, 13).Text = format_internal(매출금액합계_분류) '매출금액
                    .Cells(j, 14).Text = format_internal(매출원가합계_분류) '매출원가
                    .Cells(j, 15).Text = format_internal(매출손익합계_분류) '매출손익합계

                    .Cells(j, 17).Text = format_internal(매출손익합계D_분류) '매출손익합계
                    Dim 매출이익율 As Double = (매출손익합계_분류 / (Math.Abs(매출원가합계_분류))) * 100
                    매출이익율 = round_internal(매출이익율, 2)
                    .Cells(j, 16).Text = 매출이익율

                    매출이익율 = (매출손익합계D_분류 / (Math.Abs(매출원가합계D_분류))) * 100
                    매출이익율 = round_internal(매출이익율, 2)
                    .Cells(j, 18).Text = 매출이익율

                    j = j + 1
                End With
            End If

            ' After the loop, 매출원가합계 and 매출손익합계 are replaced by the untaxed "2" totals × 부가세율,
            ' rounded. For example, 1000 × 1.1 = 1100.
            dt.Clear()

            검색조건.매출원가합계 = round_internal(검색조건.매출원가합계2 * 부가세율)
            검색조건.매출손익합계 = round_internal(검색조건.매출손익합계2 * 부가세율)
        Catch ex As Exception
            ' The query text is read before the command is released, so it can be appended to the
            ' rethrown error.
            Dim str쿼리 As String = cmd.CommandText
            b = False

            resetodbcCmd(cmd, rs)

            If IsNothing(sb1) = False Then
                pb.Visible = False
                sb1.Refresh()
            End If

            ' The rethrown exception carries the full original exception text plus the SQL, on a
            ' new line.
            Throw New Exception(ex.ToString + vbCrLf + str쿼리)
        End Try

        ' Normal-path cleanup that matches the Catch block: the command is released and the
        ' progress bar hidden.
        resetodbcCmd(cmd, rs)

        If IsNothing(sb1) = False Then
            pb.Visible = False
            sb1.Refresh()
        End If

        Return b
    End Function

End Class
