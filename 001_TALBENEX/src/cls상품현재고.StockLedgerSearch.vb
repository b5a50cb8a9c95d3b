' Loads the stock ledger grid for one slip type and fills it from a single ODBC query. The
' function builds a SELECT over the current-stock table, joining the product master, product
' class, purchase price, warehouse and purchase/sales ledger tables, plus physical counts when
' stock adjustment is on. Column names come from the configured field-info objects, and blanks
' become '' aliases. It then reads each row into the spread, column by column, following
' strFieldsArray. It returns the row count and the summed stock amount through ByRef arguments,
' and in report mode it lays rows out in fixed page blocks with headers and footers.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports FarPoint.Win.Spread

Partial Public Class cls상품현재고


    ''' <summary>
    ''' The function only returns True when it finishes. On failure it sets False, releases the
    ''' command and reader, re-enables the grid and rethrows ex.ToString wrapped in a new Exception,
    ''' so callers see an exception rather than False. n개수 and d합계금액 are outputs, but they are only
    ''' reset when the query returns rows.
    ''' </summary>
    Public Function loadSpread상품재고장2(ByVal scrid As String, ByVal str전표종류 As String, ByRef spread상품재고장 As FarPoint.Win.Spread.FpSpread,
                                       ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer, ByVal str검색어 As String,
                                       ByVal b양수수량 As Boolean, ByVal b수량0포함 As Boolean, ByVal b음수수량 As Boolean,
                                       ByVal b세액포함 As Boolean, ByVal n창고번호 As Integer, ByRef n개수 As Integer, ByRef d합계금액 As Double,
                                       ByVal b보고서출력 As Boolean, ByVal b재고조정 As Boolean,
                                       Optional ByVal b단종포함 As Boolean = False, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        loadSpread상품재고장2 = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strSQL As String

        ' Wraps the opening-stock date kind in DatabaseManager.DATE_QT so it can be pasted into
        ' the SQL as a literal compared against 입출.거래일자.
        Dim strDATEKIND기초재고 = DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초재고 & DatabaseManager.DATE_QT
        Dim str수량컬럼명 As String
        Dim str폐기여부 As String

        Dim str정렬컬럼 As String
        ' Same quoting for the current-stock date kind, compared against 재고.재고기준일자 in the WHERE
        ' clause.
        Dim strDATEKIND현재고 = DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재고 & DatabaseManager.DATE_QT

        Dim n As Integer
        Dim d상품매입가, d금액 As Double
        Dim str출력값, strFORMAT As String


        Try
            str폐기여부 = "N"
            If b폐기여부 Then
                str폐기여부 = "Y"
            End If


            ' Disables and empties the grid before loading. Both the normal exit and the Catch
            ' block re-enable it.
            spread상품재고장.Enabled = False
            spread상품재고장.ActiveSheet.RowCount = 0
            spread상품재고장.Refresh()

            Dim str_TOP As String = ""

            '전체보기이면, 조건절에 개수를 대입...
            Dim strLIMIT As String = ""

            ' Obtains the command/reader pair that resetodbcCmd releases on both exit paths.
            ' Search parameters are later added to this same cmd, so it must be set before the
            ' WHERE clause is built.
            Call DatabaseManager.setodbcCmd(cmd, dr)

            ' The 2000-row cap applies only to a full view, meaning an empty search with zero
            ' quantities included. MYSQL gets LIMIT appended after ORDER BY, and other databases
            ' get TOP inserted right after SELECT.
            If Trim(str검색어) = "" And b수량0포함 = True Then
                If g_작업환경.DB종류 = "MYSQL" Then
                    strLIMIT = " LIMIT 2000"
                Else
                    str_TOP = " TOP 2000"
                End If
            End If

            ' The SELECT is only assembled when this flag is set. Everything inside the With reads
            ' column names from the product master field info.
            If g_작업환경.DB분리여부_상품마스터 Then
                With g_작업환경.m_cls상품마스터_필드정보
                    ' Each optional field below becomes either a real column or an empty-string
                    ' literal under a fixed alias. The reader loop can then always read 상품명, 상품규격
                    ' and the like by alias, even when a field is not configured.
                    strSQL = "SELECT " & str_TOP & " 재고.*"
                    Dim str상품분류코드 As String = .상품분류코드
                    If str상품분류코드 <> "" Then
                        With g_작업환경.m_cls상품분류_필드정보
                            ' A class name column is selected only when both the class code and
                            ' class name fields are configured, which matches the condition for
                            ' joining the 분류 table below.
                            If .분류코드 <> "" And .분류명 <> "" Then
                                strSQL &= ", 분류." & .분류명
                                ' An alias is added only when the configured name differs, so the
                                ' result column is always named 상품분류명.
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

                    If .상품분류코드 <> "" Then
                        strSQL &= ", 상품." & .상품분류코드 & " as 상품분류코드"
                    Else
                        strSQL &= ", '' as 상품분류코드"
                    End If
                    If .상품제조사 <> "" Then
                        strSQL &= ", 상품." & .상품제조사 & " as 상품제조사"
                    Else
                        strSQL &= ", '' as 상품제조사"
                    End If
                    If .상품모델명 <> "" Then
                        strSQL &= ", 상품." & .상품모델명 & " as 상품모델명"
                    Else
                        strSQL &= ", '' as 상품모델명"
                    End If
                    If .상품명 <> "" Then
                        strSQL &= ", 상품." & .상품명 & " as 상품명"
                    Else
                        strSQL &= ", '' as 상품명"
                    End If
                    If .상품규격 <> "" Then
                        strSQL &= ", 상품." & .상품규격 & " as 상품규격"
                    Else
                        strSQL &= ", '' as 상품규격"
                    End If
                    If .상품단위 <> "" Then
                        strSQL &= ", 상품." & .상품단위 & " as 상품단위"
                    Else
                        strSQL &= ", '' as 상품단위"
                    End If
                    If .상품등록일자 <> "" Then
                        strSQL &= ", 상품." & .상품등록일자 & " as 상품등록일자"
                    Else
                        strSQL &= ", '' as 상품등록일자"
                    End If
                    If .상품단종여부 <> "" Then
                        strSQL &= ", 상품." & .상품단종여부 & " as 상품단종여부"
                    Else
                        strSQL &= ", '' as 상품단종여부"
                    End If
                    ' 매입가격 comes from the LEFT JOIN, so it is NULL for products without an active
                    ' price. The 매입가격 output column passes it through checknull with "D".
                    strSQL &= ", 매입가.매입가격"

                    str수량컬럼명 = ""

                    ' The slip type selects which stock quantity column is filtered and shown as
                    ' 현재고. 재고금액 is that quantity times the purchase price. For example, 매입 with 5
                    ' units at 1200 gives 6000. AS입고 and unknown types use an amount of 0, and
                    ' unknown types leave str수량컬럼명 empty.
                    Select Case str전표종류
                        Case cls전표종류.매입
                            strSQL &= ", 재고.상품현재고*매입가.매입가격 as 재고금액"
                            str수량컬럼명 = "재고.상품현재고"
                        Case cls전표종류.AS입고
                            strSQL &= ", 0 as 재고금액"
                            str수량컬럼명 = "재고.상품AS현재고"
                        Case cls전표종류.데모수탁
                            strSQL &= ", 재고.상품데모현재고*매입가.매입가격 as 재고금액"
                            str수량컬럼명 = "재고.상품데모현재고"
                        Case cls전표종류.판매수탁
                            strSQL &= ", 재고.상품수탁현재고*매입가.매입가격 as 재고금액"
                            str수량컬럼명 = "재고.상품수탁현재고"
                        Case cls전표종류.데모위탁
                            strSQL &= ", 재고.상품데모출고수량*매입가.매입가격 as 재고금액"
                            str수량컬럼명 = "재고.상품데모출고수량"
                        Case cls전표종류.판매위탁
                            strSQL &= ", 재고.상품위탁출고수량*매입가.매입가격 as 재고금액"
                            str수량컬럼명 = "재고.상품위탁출고수량"
                        Case Else
                            strSQL &= ", 0 as 재고금액"
                    End Select
                    ' 기초재고 is the quantity of the matching ledger row. That join is defined below
                    ' by product, 자료종류 '1', the opening-stock date kind, slip type and warehouse.
                    strSQL &= ", 입출.수량 AS 기초재고"

                    ' With stock adjustment on, the physical count, adjustment quantity and
                    ' adjusted flag are also selected. The output columns 실사재고, 조정수량 and 조정여부 read
                    ' them only in that mode.
                    If b재고조정 Then
                        strSQL &= ", 실재.실사재고, 실재.조정수량, 실재.조정여부"
                    End If

                    strSQL &= ", 창고.창고명"

                    strSQL &= " FROM " & TBLNAME_상품현재고 & " AS 재고"
                    strSQL &= " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " AS 상품"
                    ' LEFT JOIN keeps stock rows even when the product master has no matching
                    ' code. Product columns then come back NULL.
                    strSQL &= "   ON 재고.상품코드=상품." & .상품코드

                    If .상품분류코드 <> "" Then

                        Dim st분류코드CODE As String = .상품분류코드

                        With g_작업환경.m_cls상품분류_필드정보
                            If .분류코드 <> "" Then
                                ' The class join is only added when both sides' code fields are
                                ' configured. Otherwise the SELECT above has emitted '' instead of
                                ' 분류 columns.
                                strSQL &= " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " AS 분류"
                                strSQL &= "    ON 상품." & st분류코드CODE & "=분류." & .분류코드
                            End If
                        End With
                    End If
                    '매입가격 View는 상품코드당 1개의 매입가격만 있는 경우이다....
                    strSQL &= " LEFT JOIN " & cls상품매입가격.TBLNAME_상품매입가격 & " as 매입가"
                    strSQL &= " ON 재고.상품코드=매입가.상품코드 AND 매입가.폐기여부='N' "
                    ' The warehouse join supplies 창고명. 창고번호 comes from 재고.* and is used by the 창고명
                    ' output column.
                    strSQL &= " LEFT JOIN " & cls창고정보.TBLNAME_창고정보 & " 창고 ON 재고.창고번호=창고.창고번호"

                    strSQL &= " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 입출"
                    strSQL &= " ON 재고.상품코드=입출.상품코드"
                    strSQL &= "   AND 입출.자료종류='1'"
                    strSQL &= "   AND 입출.거래일자=" & strDATEKIND기초재고   '재고는 기초재고 기준일자 사용...
                    strSQL &= "   AND 입출.전표종류='" & str전표종류 & "'"
                    ' Matching on warehouse keeps each stock row paired with the opening-stock
                    ' ledger entry of its own warehouse.
                    strSQL &= "   AND 재고.창고번호=입출.창고번호"

                    If b재고조정 Then
                        strSQL &= " LEFT JOIN " & cls상품실사재고.TBLNAME_상품실사재고 & " 실재"
                        strSQL &= " ON 재고.상품코드=실재.상품코드"
                        ' Physical counts are matched on the working date, formatted with
                        ' ToShortDateString and quoted with DATE_QT, for the same product and
                        ' warehouse, excluding discarded rows.
                        strSQL &= "   AND 실재.조사일자=" & DatabaseManager.DATE_QT & g_작업환경.작업일자.ToShortDateString & DatabaseManager.DATE_QT
                        strSQL &= "   AND 실재.폐기여부='N'"
                        strSQL &= "    AND 재고.창고번호=실재.창고번호"
                    End If

                    strSQL &= " WHERE 재고.재고기준일자=" & strDATEKIND현재고
                    ' Only stock rows with 재고구분 '4' are listed.
                    strSQL &= "   AND 재고.재고구분='" & "4" & "'"

                    ' A warehouse number of 0 means all warehouses.
                    If n창고번호 <> 0 Then
                        strSQL &= " AND 재고.창고번호=" & n창고번호
                    End If

                    ' Discontinued products are filtered out unless requested, but only when a
                    ' discontinued field exists.
                    If Not b단종포함 And Trim(.상품단종여부) <> "" Then
                        strSQL &= " AND 상품." & .상품단종여부 & "='N'"
                    End If

                    ' A search term replaces the quantity filter entirely, so the
                    ' positive/zero/negative flags only take effect with an empty search. The term
                    ' is wrapped as "%term%". For example, "abc" becomes "%abc%" and is bound once
                    ' per LIKE. ODBC parameters are positional, so each AddWithValue must follow
                    ' the order of the ? marks it pairs with.
                    If Trim(str검색어) <> "" Then
                        Dim str검색패턴 As String = "%" & str검색어 & "%"
                        cmd.Parameters.Clear()
                        strSQL &= " AND (상품." & .상품코드 & " LIKE ?"
                        cmd.Parameters.AddWithValue("검색어1", str검색패턴)
                        If .상품명 <> "" Then
                            strSQL &= " OR 상품." & .상품명 & " LIKE ?"
                            cmd.Parameters.AddWithValue("검색어2", str검색패턴)
                        End If
                        If .상품규격 <> "" Then
                            strSQL &= " OR 상품." & .상품규격 & " LIKE ?"
                            cmd.Parameters.AddWithValue("검색어3", str검색패턴)
                        End If
                        If .상품검색키워드 <> "" Then
                            strSQL &= " OR 상품." & .상품검색키워드 & " LIKE ?"
                            cmd.Parameters.AddWithValue("검색어4", str검색패턴)
                        End If
                        strSQL &= ")"

                    Else
                        ' In adjustment mode, every quantity condition is OR-ed with 실재.실사재고 IS
                        ' NOT NULL. Products that have a physical count for the working date
                        ' therefore appear whatever their quantity.
                        If b재고조정 Then
                            ' When all three flags are set, no condition is added. When all three
                            ' are clear, no branch matches either, so both cases list every
                            ' quantity.
                            If Not (b양수수량 = True And b수량0포함 = True And b음수수량 = True) Then
                                If b양수수량 = True And b수량0포함 = True And b음수수량 = False Then
                                    strSQL &= " AND (" & str수량컬럼명 & " >= 0 OR 실재.실사재고 IS NOT NULL)"
                                ElseIf b양수수량 = True And b수량0포함 = False And b음수수량 = True Then
                                    strSQL &= " AND (" & str수량컬럼명 & "> 0 OR " & str수량컬럼명 & " < 0 or 실재.실사재고 IS NOT NULL)"
                                ElseIf b양수수량 = True And b수량0포함 = False And b음수수량 = False Then
                                    strSQL &= " AND (" & str수량컬럼명 & " > 0 OR 실재.실사재고 IS NOT NULL)"
                                ElseIf b양수수량 = False And b수량0포함 = True And b음수수량 = False Then
                                    strSQL &= " AND (" & str수량컬럼명 & " = 0 OR 실재.실사재고 IS NOT NULL)"
                                ElseIf b양수수량 = False And b수량0포함 = True And b음수수량 = True Then
                                    strSQL &= " AND (" & str수량컬럼명 & " = 0 OR " & str수량컬럼명 & " < 0 or 실재.실사재고 IS NOT NULL)"
                                ElseIf b양수수량 = False And b수량0포함 = False And b음수수량 = True Then
                                    strSQL &= " AND (" & str수량컬럼명 & " < 0 OR 실재.실사재고 IS NOT NULL)"
                                End If
                            End If

                        Else
                            ' Without adjustment, the same flag combinations map to plain
                            ' comparisons on the chosen quantity column. For example, positive
                            ' plus zero without negative gives "> 0 OR = 0".
                            If b양수수량 = True And b수량0포함 = True And b음수수량 = True Then
                                '조건 없음....
                            ElseIf b양수수량 = True And b수량0포함 = True And b음수수량 = False Then
                                '양수 + 0수량
                                strSQL &= " AND (" & str수량컬럼명 & " > 0 OR " & str수량컬럼명 & " = 0)"
                            ElseIf b양수수량 = True And b수량0포함 = False And b음수수량 = True Then
                                '양수수량 + 음수수량
                                strSQL &= " AND (" & str수량컬럼명 & " > 0 OR " & str수량컬럼명 & " < 0)"
                            ElseIf b양수수량 = True And b수량0포함 = False And b음수수량 = False Then
                                '양수수량 (0수량만 있는 경우는 이문..)
                                strSQL &= " AND " & str수량컬럼명 & " > 0"
                            ElseIf b양수수량 = False And b수량0포함 = True And b음수수량 = False Then
                                '0수량
                                strSQL &= " AND " & str수량컬럼명 & " = 0"
                            ElseIf b양수수량 = False And b수량0포함 = True And b음수수량 = True Then
                                '0수량 + 음수수량 (양수 수량 만 있는 경우는 이문..)
                                strSQL &= " AND (" & str수량컬럼명 & " = 0 OR " & str수량컬럼명 & " < 0)"
                            ElseIf b양수수량 = False And b수량0포함 = False And b음수수량 = True Then
                                '음수수량만
                                strSQL &= " AND " & str수량컬럼명 & " < 0"
                            End If

                        End If


                    End If

                    '정렬순서......
                    '순수하게 정렬순서만 만들...정렬순서에 따른 항목은 size변경보기 순에 따른다.......
                    str정렬컬럼 = ""
                    '재고장의 경우 다음의 정렬순서로...
                    If .상품분류코드 <> "" AndAlso g_작업환경.m_cls상품분류_필드정보.분류코드 <> "" AndAlso g_작업환경.m_cls상품분류_필드정보.분류명 <> "" Then
                        ' A comma is inserted only when an earlier sort key exists. The resulting
                        ' order is class name, then maker, then product name, skipping
                        ' unconfigured fields.
                        If str정렬컬럼 <> "" Then str정렬컬럼 &= ","
                        str정렬컬럼 &= " 분류." & g_작업환경.m_cls상품분류_필드정보.분류명
                    End If
                    If .상품제조사 <> "" Then
                        If str정렬컬럼 <> "" Then str정렬컬럼 &= ","
                        str정렬컬럼 &= " 상품." & .상품제조사
                    End If
                    If .상품명 <> "" Then
                        If str정렬컬럼 <> "" Then str정렬컬럼 &= ","
                        str정렬컬럼 &= " 상품." & .상품명
                    End If
                    If str정렬컬럼 <> "" Then
                        strSQL &= " ORDER BY " & str정렬컬럼
                    End If
                End With
            End If

            ' strLIMIT is empty unless the MYSQL full-view cap was chosen above. It must come
            ' last, after ORDER BY.
            strSQL &= strLIMIT

            cmd.CommandText = strSQL

            dr = cmd.ExecuteReader
            ' Count and total are reset only inside this branch. An empty result leaves the
            ' caller's values unchanged.
            If dr.HasRows Then
                ' In report mode, rows are added in blocks of 53. A header is drawn at each block
                ' start (rows 0, 53, 106, …), and the block's last slot (index 52, 105, …) holds a
                ' footer.
                Dim n페이지당_줄수 As Integer = 53
                Dim n행 As Integer = 0
                n개수 = 0
                d합계금액 = 0
                Do While dr.Read()
                    If b보고서출력 Then
                        If n행 Mod n페이지당_줄수 = 0 Then
                            spread상품재고장.ActiveSheet.AddRows(n행, n페이지당_줄수)
                            drawHeader상품재고장(spread상품재고장, n행, n페이지당_줄수)
                        End If
                    Else
                        ' Outside report mode, exactly one grid row is added per record.
                        spread상품재고장.ActiveSheet.AddRows(n행, 1)
                    End If

                    ' When the current row is a block's last slot, a footer is drawn there and no
                    ' data is written or counted for that pass.
                    If b보고서출력 And n행 Mod n페이지당_줄수 = n페이지당_줄수 - 1 Then
                        drawFooter상품재고장(spread상품재고장, n행)
                    Else
                        ' Grid column n shows strFieldsArray(n), so the array must hold at least
                        ' COL_COUNT entries. Names must match query aliases, except for the
                        ' computed cases below.
                        For n = 0 To COL_COUNT - 1
                            str출력값 = ""
                            strFORMAT = "C"

                            Select Case strFieldsArray(n)
                                Case "상품분류코드"
                                    str출력값 = Trim(cls공통.checknull(dr(strFieldsArray(n)), "S"))
                                Case "상품분류명"
                                    str출력값 = Trim(cls공통.checknull(dr(strFieldsArray(n)), "S"))
                                    If str출력값 = "" Then
                                        ' Without a class name, the class code is shown instead.
                                        str출력값 = cls공통.checknull(dr("상품분류코드"), "S")
                                    End If
                                Case "창고명"
                                    ' Shows the warehouse as name=number. For example, name Main
                                    ' and number 3 give "Main=3".
                                    str출력값 = cls공통.checknull(dr(strFieldsArray(n)), "S") & "=" & cls공통.checknull(dr("창고번호"), "S")

                                Case "매입가격"
                                    d상품매입가 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("매입가격")), "D")
                                    ' This converts between VAT-exclusive and VAT-inclusive prices
                                    ' in whichever direction the setting requires. For example,
                                    ' with a rate of 10 and exclusive prices stored, 1000 becomes
                                    ' round_internal(1000 × 110 / 100) = 1100. With inclusive
                                    ' prices stored and tax not wanted, 1100 becomes 1100 / 1.1 =
                                    ' 1000.
                                    If b세액포함 = True Then
                                        If g_작업환경.b부가세포함단가 = False Then d상품매입가 = cls작업환경.round_internal(d상품매입가 * ((g_작업환경.d부가세율 + 100) / 100))
                                    Else
                                        '부가세 포함 단가를 포함하지 않을 경우이다....
                                        If g_작업환경.b부가세포함단가 Then d상품매입가 = cls작업환경.round_internal(d상품매입가 / ((g_작업환경.d부가세율 + 100) / 100))
                                    End If
                                    str출력값 = cls작업환경.format_internal_price(d상품매입가)
                                Case "기초재고"
                                    str출력값 = cls작업환경.format_internal_qty(cls공통.checknull(dr.GetValue(dr.GetOrdinal("기초재고")), "D"))
                                    ' A zero opening stock is shown as a blank cell.
                                    If str출력값 = "0" Then str출력값 = ""
                                Case "현재고"
                                    ' The column is looked up by splitting the qualified quantity
                                    ' column name on ".", for example 재고.상품현재고. A formatted zero
                                    ' is blanked.
                                    str출력값 = cls작업환경.format_internal_qty(cls공통.checknull(dr(cls공통.getSplitValue(str수량컬럼명, ".", 1)), "D"))
                                    If str출력값 = "0" Then str출력값 = ""
                                Case "실사재고"
                                    If b재고조정 Then
                                        str출력값 = cls작업환경.format_internal_qty(cls공통.checknull(dr("실사재고"), "D"))
                                        ' Adjusted rows get the adjustment color on grid column
                                        ' 16. The value is blanked when both the count and the
                                        ' adjustment are zero.
                                        If Trim(cls공통.checknull(dr("조정여부"), "S")) = "Y" Then
                                            '조정수량 칼럼에 배경색을 바꾸어 준다...
                                            spread상품재고장.ActiveSheet.Cells(n행, 16).BackColor = myCOLOR.COLOR_재고조정수량
                                        End If
                                        If CDbl(cls공통.checknull(dr("조정수량"), "D")) = 0 AndAlso CDbl(str출력값) = 0 Then
                                            str출력값 = ""
                                        End If
                                    End If
                                Case "조정수량"
                                    If b재고조정 Then
                                        str출력값 = cls작업환경.format_internal_qty(cls공통.checknull(dr("조정수량"), "D"))
                                        ' A zero adjustment is blanked. Any remaining value colors
                                        ' grid column 15.
                                        If CDbl(str출력값) = 0 Then
                                            str출력값 = ""
                                        End If
                                    End If
                                    If str출력값 <> "" Then
                                        spread상품재고장.ActiveSheet.Cells(n행, 15).BackColor = myCOLOR.COLOR_실사재고수량
                                    End If
                                Case "조정여부"
                                    If b재고조정 Then
                                        str출력값 = Trim(cls공통.checknull(dr("조정여부"), "S"))
                                    End If
                                Case "재고금액"
                                    d금액 = cls공통.checknull(dr("재고금액"), "D")
                                    str출력값 = cls작업환경.format_internal(d금액)
                                    ' Every record adds its stock amount to the ByRef total, so
                                    ' the total covers all listed rows.
                                    d합계금액 += d금액

                                Case "상품단종여부"
                                    ' Format "B" writes "True"/"False" through Formula instead of
                                    ' Text. A discontinued product also recolors its whole row.
                                    strFORMAT = "B"
                                    str출력값 = Trim(cls공통.checknull(dr("상품단종여부"), "S"))
                                    If str출력값 = "Y" Then
                                        str출력값 = "True"
                                        spread상품재고장.ActiveSheet.Rows(n행).BackColor = myCOLOR.COLOR_단종상품
                                        spread상품재고장.ActiveSheet.Rows(n행).ForeColor = myCOLOR.FCOLOR_단종상품
                                    Else
                                        str출력값 = "False"
                                    End If
                                Case Else
                                    ' An empty field name leaves that grid column blank.
                                    If strFieldsArray(n) <> "" Then
                                        str출력값 = cls공통.checknull(dr(strFieldsArray(n)), "S")
                                    End If
                            End Select

                            If strFORMAT = "B" Then
                                spread상품재고장.ActiveSheet.Cells(n행, n).Formula = str출력값
                            Else
                                spread상품재고장.ActiveSheet.Cells(n행, n).Text = str출력값
                            End If
                        Next

                        ' The count and row index advance only for data rows. After advancing, a
                        ' footer is drawn if the new index lands on a block's last slot.
                        n개수 += 1
                        n행 += 1
                        If b보고서출력 And n행 Mod n페이지당_줄수 = n페이지당_줄수 - 1 Then
                            drawFooter상품재고장(spread상품재고장, n행)
                        End If
                    End If
                Loop
            End If
            ' The reader is closed here on success. resetodbcCmd then releases the command and
            ' reader.
            dr.Close()


        Catch ex As Exception
            loadSpread상품재고장2 = False
            ' Resources are released and the grid re-enabled before rethrowing, so a failed load
            ' does not leave the grid disabled.
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            spread상품재고장.Enabled = True
            Throw New Exception(ex.ToString)
        End Try

        ' The normal exit path performs the same release and re-enable as the Catch block.
        Call DatabaseManager.resetodbcCmd(cmd, dr)
        spread상품재고장.Enabled = True
    End Function
End Class
