' Builds one SQL query that pairs each product and warehouse quantity at the reference point with
' the quantity at a comparison date, then writes the result rows into a FarPoint spread sheet.
' Each side's quantities come either from the stored 상품현재고 rows with 재고구분 '4', or are recomputed
' by summing signed 매입매출장 quantities by 전표종류 when 조건_b기준일자 is set. The joined result picks up
' purchase price, master data, warehouse, category, opening stock and stock-take rows. It is then
' filtered and sorted by the 조건_ members and read into cells whose meaning depends on column
' position. Running totals go into the 결과_ members and into optional category subtotal rows. In
' report mode, rows are added in fixed-size page blocks, each framed by drawHeader상품재고장 and
' drawFooter상품재고장.
Option Strict Off
Option Explicit On

Partial Public Class cls상품현재고
    ' loadSpread상품재고비교가 채우는 상품재고비교 시트의 열 위치 (strFieldsArray 순서)
    Private Enum SPD상품재고장COL
        상품명 = 4
        상품현재고 = 15
        실사수량 = 16
        조정후수량 = 17
        상품재고금액 = 19
    End Enum
	
    ''' <summary>
    ''' Column positions in strFieldsArray must match the reader aliases used by the Select Case
    ''' below, and COL_COUNT limits how many positions are read. Cells that depend on each other,
    ''' such as Case 19 using the price worked out in Case 9, rely on ascending column order. When
    ''' any step fails, the spread is re-enabled and a new Exception carrying the original text is
    ''' thrown, so a caller gets an exception rather than a False return.
    ''' </summary>
    Public Function loadSpread상품재고비교(ByRef spread상품재고장 As FarPoint.Win.Spread.FpSpread, ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer, Optional ByVal b보고서출력 As Boolean = False) As Boolean

        ' Set to True first; only the Catch block changes it.
        loadSpread상품재고비교 = True
        Dim myCmd As Odbc.OdbcCommand
        Dim myReader As Odbc.OdbcDataReader
        Dim strTOP, strLIMIT As String
        Dim strSQL, strHAVING, strWHERE, strORDER As String
        Dim str기초일자, str기말일자, str비교일자, str폐기여부 As String
        Dim str수량수식 As String
        ' These defaults are the quoted 기준일자종류 markers, not calendar dates. The snapshot branch
        ' matches 재고기준일자 against them, and the opening-stock join uses the 기초재고 marker.
        str기초일자 = DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초재고 & DatabaseManager.DATE_QT
        str기말일자 = DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재고 & DatabaseManager.DATE_QT
        ' The comparison side always takes its date from 조건_비교일자, whether or not a reference date
        ' is set.
        str비교일자 = cls공통.getStr기말일자(조건_비교일자)
        ' With a reference date, both the opening and the closing boundaries come from 조건_기준일자
        ' through the cls공통 helpers and replace the markers.
        If 조건_b기준일자 = True Then
            str기초일자 = cls공통.getStr기초일자(조건_기준일자)
            str기말일자 = cls공통.getStr기말일자(조건_기준일자)
        End If
        ' The master filter compares with '=', so only products whose discard flag equals this
        ' value are listed: 'N' normally, 'Y' when 조건_b폐기여부 is set.
        str폐기여부 = "N"
        If 조건_b폐기여부 = True Then
            str폐기여부 = "Y"
        End If

        Try
            '화면 Visible=False
            With spread상품재고장
                ' The spread is hidden and disabled while rows are rebuilt, and RowCount 0 drops
                ' the previous result. Both the success path and the Catch block turn it back on.
                .Enabled = False
                .Visible = False
                .ActiveSheet.RowCount = 0
            End With


            strTOP = ""
            strLIMIT = ""
            ' The command and reader come from DatabaseManager. Parameters are cleared because '?'
            ' placeholders are bound in order further down, and any leftover value would shift
            ' them. CommandTimeout is in seconds.
            Call DatabaseManager.setodbcCmd(myCmd, myReader)
            myCmd.CommandTimeout = 900
            myCmd.Parameters.Clear()
            '조회자료개수 제한
            If Trim(조건_str검색어) = "" And 조건_b수량0포함 = True Then
                ' The row cap applies only to an unfiltered listing that includes zero quantities.
                ' MySQL gets LIMIT appended after ORDER BY at the end of the statement, and other
                ' databases get TOP placed straight after SELECT.
                If Common.g_작업환경.DB종류 = "MYSQL" Then
                    strLIMIT = " LIMIT 2000"
                Else
                    strTOP = " TOP 2000"
                End If
            End If

            Dim objInfo상품마스터 As cls상품마스터_필드정보
            ' The field-info object maps logical master fields to real column names, and an empty
            ' name means the column does not exist. Each optional column below falls back to a
            ' literal '' under the same alias, so the reader can always find it by name.
            objInfo상품마스터 = Common.g_작업환경.m_cls상품마스터_필드정보
            '--------------------------------------------------------------
            '(1차 where 를 통과시킨 상품) LEFT JOIN (상품현재고_회계년도)
            '--------------------------------------------------------------
            strSQL = "SELECT " & strTOP
            ' 비교재고 comes from the LEFT JOINed comparison set, so it is null for a product and
            ' warehouse pair that has no comparison row.
            strSQL = strSQL & " 재고.상품코드, 재고.창고번호, 비교.상품현재고 AS 비교재고, 재고.상품현재고"
            ' When other stock kinds are excluded, zero literals keep the same aliases, so Cases
            ' 20 to 22 still read a value.
            If 조건_기타재고포함 = True Then
                strSQL = strSQL & ", 재고.상품AS현재고, 재고.상품데모현재고, 재고.상품수탁현재고, 재고.상품데모출고수량, 재고.상품위탁출고수량"
            Else
                strSQL = strSQL & ", 0 AS 상품AS현재고, 0 AS 상품데모현재고, 0 AS 상품수탁현재고, 0 AS 상품데모출고수량, 0 AS 상품위탁출고수량"
            End If


            '분류
            Dim str상품분류코드 As String
            str상품분류코드 = objInfo상품마스터.상품분류코드
            ' The category name is selected only when the master has a category column and the
            ' category table has both code and name columns, which matches the condition for the
            ' 분류 join. The alias is skipped when the real column is already named 상품분류명.
            If str상품분류코드 <> "" Then
                Dim objInfo상품분류 As cls상품분류_필드정보
                objInfo상품분류 = Common.g_작업환경.m_cls상품분류_필드정보
                If objInfo상품분류.분류코드 <> "" And objInfo상품분류.분류명 <> "" Then
                    strSQL = strSQL & ", 분류." & objInfo상품분류.분류명
                    If objInfo상품분류.분류명 <> "상품분류명" Then
                        strSQL = strSQL & " as 상품분류명"
                    End If
                Else
                    strSQL = strSQL & ", '' as 상품분류명"
                End If
                objInfo상품분류 = Nothing
            Else
                strSQL = strSQL & ", '' as 상품분류명"
            End If

            ' Each master field follows the same pattern: the real column is aliased to its
            ' logical name, or '' is used when the field is unconfigured.
            If objInfo상품마스터.상품분류코드 <> "" Then
                strSQL = strSQL & ", 상품." & objInfo상품마스터.상품분류코드 & " as 상품분류코드"
            Else
                strSQL = strSQL & ", '' as 상품분류코드"
            End If
            If objInfo상품마스터.상품제조사 <> "" Then
                strSQL = strSQL & ", 상품." & objInfo상품마스터.상품제조사 & " as 상품제조사"
            Else
                strSQL = strSQL & ", '' as 상품제조사"
            End If
            If objInfo상품마스터.상품모델명 <> "" Then
                strSQL = strSQL & ", 상품." & objInfo상품마스터.상품모델명 & " as 상품모델명"
            Else
                strSQL = strSQL & ", '' as 상품모델명"
            End If
            If objInfo상품마스터.상품명 <> "" Then
                strSQL = strSQL & ", 상품." & objInfo상품마스터.상품명 & " as 상품명"
            Else
                strSQL = strSQL & ", '' as 상품명"
            End If
            If objInfo상품마스터.상품규격 <> "" Then
                strSQL = strSQL & ", 상품." & objInfo상품마스터.상품규격 & " as 상품규격"
            Else
                strSQL = strSQL & ", '' as 상품규격"
            End If
            If objInfo상품마스터.상품단위 <> "" Then
                strSQL = strSQL & ", 상품." & objInfo상품마스터.상품단위 & " as 상품단위"
            Else
                strSQL = strSQL & ", '' as 상품단위"
            End If
            If objInfo상품마스터.상품소매출가격 <> "" Then
                strSQL = strSQL & ", 상품." & objInfo상품마스터.상품소매출가격 & " as 상품소매출가격"
            Else
                strSQL = strSQL & ", '' as 상품소매출가격"
            End If
            If objInfo상품마스터.상품등록일자 <> "" Then
                strSQL = strSQL & ", 상품." & objInfo상품마스터.상품등록일자 & " as 상품등록일자"
            Else
                strSQL = strSQL & ", '' as 상품등록일자"
            End If
            If objInfo상품마스터.상품단종여부 <> "" Then
                strSQL = strSQL & ", 상품." & objInfo상품마스터.상품단종여부 & " as 상품단종여부"
            Else
                strSQL = strSQL & ", '' as 상품단종여부"
            End If
            ' 매입가격세액포함 says whether 매입가격 is stored with tax; Cases 8 and 9 use it to choose the
            ' display price.
            strSQL = strSQL & ", 매입가.매입가격, 매입가.매입가격세액포함"
            strSQL = strSQL & ", 창고.창고명"
            ' These columns read the 기초 join, which exists only when 조건_기타재고포함 is set; otherwise
            ' zero literals keep Cases 11 and 12 readable.
            If 조건_기타재고포함 = True Then
                strSQL = strSQL & ", 기초.수량 AS 기초재고"
                strSQL = strSQL & ", 기초.단가 AS 기초매입가격"
            Else
                strSQL = strSQL & ", 0 AS 기초재고, 0 AS 기초매입가격"
            End If
            ' The stock-take columns are selected only in bulk-adjustment mode, and Cases 16 to 18
            ' read them only under the same flag.
            If 조건_b재고일괄조정 = True Then
                strSQL = strSQL & ", 실재.실사재고, 실재.조정수량, 실재.조정여부"
            End If
            ' Opens the derived table 재고, which holds the reference-side quantity per product and
            ' warehouse.
            strSQL = strSQL & " FROM ("

            ' Snapshot branch: reads stored quantities instead of recomputing them from the
            ' ledger.
            If 조건_b기준일자 = False Then
                ' Net quantity: demo and consignment outgoing amounts are taken off the stored
                ' current stock, while the raw columns stay visible.
                If 조건_b위탁출고수량차감 = True Then
                    strSQL = strSQL & " SELECT 상품코드, 창고번호"
                    strSQL = strSQL & "    , (상품현재고-상품데모출고수량-상품위탁출고수량) AS 상품현재고"
                    strSQL = strSQL & "    , 상품AS현재고, 상품데모현재고, 상품수탁현재고, 상품데모출고수량, 상품위탁출고수량"
                    strSQL = strSQL & " FROM " & cls상품현재고.TBLNAME_상품현재고
                Else
                    strSQL = strSQL & " SELECT 상품코드, 창고번호, 상품현재고"
                    If 조건_기타재고포함 = True Then
                        strSQL = strSQL & "    , 상품AS현재고,상품데모현재고,상품수탁현재고"
                        strSQL = strSQL & "    , 상품데모출고수량, 상품위탁출고수량"
                    End If
                    strSQL = strSQL & " FROM " & cls상품현재고.TBLNAME_상품현재고
                End If
                strSQL = strSQL & " WHERE "
                ' Only rows with 재고구분 '4' are read, both here and on the comparison side.
                strSQL = strSQL & "        재고구분='4'"
                strSQL = strSQL & "    AND 재고기준일자=" & str기말일자
                If 조건_창고번호 <> 0 Then
                    strSQL = strSQL & " AND 창고번호=" & 조건_창고번호
                End If
                strWHERE = ""
                ' The sign filter is skipped in bulk-adjustment mode so every stocked item can be
                ' counted. The flags (positive, zero, negative) select one condition; for example
                ' True, False, True gives "<> 0". All three True, or all three False, match no
                ' branch and add no filter.
                If 조건_b재고일괄조정 = False Then
                    If 조건_b양수수량 = True And 조건_b수량0포함 = True And 조건_b음수수량 = False Then
                        If strWHERE <> "" Then
                            strWHERE = strWHERE & " AND "
                        End If
                        strWHERE = strWHERE & " (상품현재고 >= 0)"
                    ElseIf 조건_b양수수량 = True And 조건_b수량0포함 = False And 조건_b음수수량 = True Then
                        If strWHERE <> "" Then
                            strWHERE = strWHERE & " AND "
                        End If
                        strWHERE = strWHERE & " (상품현재고 <> 0)"
                    ElseIf 조건_b양수수량 = True And 조건_b수량0포함 = False And 조건_b음수수량 = False Then
                        If strWHERE <> "" Then
                            strWHERE = strWHERE & " AND "
                        End If
                        strWHERE = strWHERE & " (상품현재고 > 0)"
                    ElseIf 조건_b양수수량 = False And 조건_b수량0포함 = True And 조건_b음수수량 = False Then
                        If strWHERE <> "" Then
                            strWHERE = strWHERE & " AND "
                        End If
                        strWHERE = strWHERE & " (상품현재고 = 0)"
                    ElseIf 조건_b양수수량 = False And 조건_b수량0포함 = True And 조건_b음수수량 = True Then
                        If strWHERE <> "" Then
                            strWHERE = strWHERE & " AND "
                        End If
                        strWHERE = strWHERE & " (상품현재고 <= 0)"
                    ElseIf 조건_b양수수량 = False And 조건_b수량0포함 = False And 조건_b음수수량 = True Then
                        If strWHERE <> "" Then
                            strWHERE = strWHERE & " AND "
                        End If
                        strWHERE = strWHERE & " (상품현재고 < 0)"
                    End If
                End If
                ' The sign condition is ANDed after the date and warehouse conditions of the
                ' snapshot WHERE.
                If strWHERE <> "" Then
                    strSQL = strSQL & " AND " & strWHERE
                End If
            Else
                '// 재고계산식
                str수량수식 = "case when 전표종류='" & cls전표종류.매입 & "'" _
                        & "     or 전표종류='" & cls전표종류.재고조정 & "'" _
                        & "     or 전표종류='" & cls전표종류.재고이동 & "'" _
                        & "     or 전표종류='" & cls전표종류.정상품전환 & "'" _
                        & "     or 전표종류='" & cls전표종류.사업장입고 & "'" _
                        & "    then 수량 else " _
                        & " (case when 전표종류='" & cls전표종류.매출 & "'" _
                        & "           or 전표종류='" & cls전표종류.AS선출고 & "'" _
                        & "           or 전표종류='" & cls전표종류.AS교체 & "'" _
                        & "           or 전표종류='" & cls전표종류.자체소모 & "'" _
                        & "           or 전표종류='" & cls전표종류.사업장출고 & "'"
                ' Demo and sales consignment outgoing rows count as decreases only when
                ' 조건_b위탁출고수량차감 is set; otherwise they add 0 to the main quantity.
                If 조건_b위탁출고수량차감 = True Then
                    str수량수식 = str수량수식 _
                            & "    or 전표종류='" & cls전표종류.데모위탁 & "'" _
                            & "    or 전표종류='" & cls전표종류.판매위탁 & "'"
                End If
                ' Closes the signed-quantity expression: incoming 전표종류 add 수량, outgoing ones
                ' subtract it, and every other type adds 0. For example, a 매입 row of 10 and a 매출
                ' row of 3 for the same product and warehouse sum to 7.
                str수량수식 = str수량수식 _
                            & "    then -수량 else 0 end) end"
                ' AS stock adds AS입고 and subtracts AS출고 and 정상품전환. 정상품전환 is an addition in the
                ' main formula, so a conversion moves quantity from AS stock into normal stock.
                Dim str상품AS현재고수식 As String = "case when 전표종류='" & cls전표종류.AS입고 & "' then 수량 else " & " (case when 전표종류='" & cls전표종류.AS출고 & "' OR 전표종류='" & cls전표종류.정상품전환 & "' then -수량 else 0 end) end"
                ' Each of the remaining sub-stock formulas counts only its own 전표종류, as a positive
                ' quantity.
                Dim str상품데모현재고수식 As String = "case when 전표종류='" & cls전표종류.데모수탁 & "' then 수량 else 0 end"
                Dim str상품수탁현재고수식 As String = "case when 전표종류='" & cls전표종류.판매수탁 & "' then 수량 else 0 end"
                Dim str상품데모출고수량수식 As String = "case when 전표종류='" & cls전표종류.데모위탁 & "' then 수량 else 0 end"
                Dim str상품위탁출고수량수식 As String = "case when 전표종류='" & cls전표종류.판매위탁 & "' then 수량 else 0 end"

                strSQL = strSQL & " select "
                ' The constant 재고기준일자 and 재고구분 columns give the recomputed set the same shape as a
                ' snapshot row.
                strSQL = strSQL & " 상품코드, 창고번호, " & str기말일자 & " AS 재고기준일자, '4' AS 재고구분"
                strSQL = strSQL & " ,sum(" & str수량수식 & ") as 상품현재고"
                If 조건_기타재고포함 = True Then
                    strSQL = strSQL & " ,sum(" & str상품AS현재고수식 & ") as 상품AS현재고"
                    strSQL = strSQL & " ,sum(" & str상품데모현재고수식 & ") as 상품데모현재고"
                    strSQL = strSQL & " ,sum(" & str상품수탁현재고수식 & ") as 상품수탁현재고"
                    strSQL = strSQL & " ,sum(" & str상품데모출고수량수식 & ") as 상품데모출고수량"
                    strSQL = strSQL & " ,sum(" & str상품위탁출고수량수식 & ") as 상품위탁출고수량"
                End If
                strSQL = strSQL & " from " & cls매입매출장.TBLNAME_매입매출장
                strSQL = strSQL & " where "
                ' Three OR'd row groups are summed. 자료종류 '1' rows on the opening date. 자료종류 '3'
                ' rows from the opening date up to the reference date. 자료종류 '0' rows of the
                ' reference date's month, added only when that date is not the month's last day.
                ' The warehouse filter is repeated inside each group because the groups are joined
                ' by OR.
                strSQL = strSQL & "    (자료종류 ='1' and 거래일자 =" & str기초일자
                strSQL = strSQL & "        and 수량 <> 0"
                If 조건_창고번호 <> 0 Then
                    strSQL = strSQL & " and 창고번호=" & 조건_창고번호
                End If
                strSQL = strSQL & "    )"

                strSQL = strSQL & "    or (자료종류='3'"
                strSQL = strSQL & "        and 거래일자 >=" & str기초일자
                strSQL = strSQL & "        and 거래일자 <=" & DatabaseManager.DATE_QT & 조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT
                If 조건_창고번호 <> 0 Then
                    strSQL = strSQL & " and 창고번호=" & 조건_창고번호
                End If
                ' The 폐기여부='N' condition is applied to the '3' and '0' groups, not to the opening
                ' '1' rows.
                strSQL = strSQL & "        and 폐기여부='N'"
                strSQL = strSQL & "        and 수량 <> 0"
                strSQL = strSQL & "    )"
                ' Example: for the 15th of a 31-day month, 15 < 31, so '0' rows from the 1st to
                ' the 15th are added. For the 31st, the group is left out.
                If 조건_기준일자.Day < Date.DaysInMonth(조건_기준일자.Year, 조건_기준일자.Month) Then
                    ' The first day of the reference month is built from zero-padded year and
                    ' month text, and then quoted through DATE_QT like the other dates.
                    Dim date1 As Date = Date.Parse(Format(조건_기준일자.Year, "0000") & "-" & Format(조건_기준일자.Month, "00") & "-01")
                    strSQL = strSQL & "    or (자료종류='0'"
                    strSQL = strSQL & "        and 거래일자 >=" & DatabaseManager.DATE_QT & date1.ToShortDateString & DatabaseManager.DATE_QT
                    strSQL = strSQL & "        and 거래일자 <=" & DatabaseManager.DATE_QT & 조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT
                    If 조건_창고번호 <> 0 Then
                        strSQL = strSQL & " and 창고번호=" & 조건_창고번호
                    End If
                    strSQL = strSQL & "        and 폐기여부='N'"
                    strSQL = strSQL & "        and 수량 <> 0"
                    strSQL = strSQL & "    )"
                End If
                ' Grouping by product and warehouse gives one reference-side row per pair, which
                ' matches the join key used for the comparison side.
                strSQL = strSQL & " group by 상품코드, 창고번호"

                ' Applies the same sign rule as the snapshot WHERE, but to the recomputed total,
                ' so the whole sum expression is repeated inside HAVING.
                strHAVING = ""
                If 조건_b재고일괄조정 = False Then
                    If 조건_b양수수량 = True And 조건_b수량0포함 = True And 조건_b음수수량 = False Then
                        strHAVING = strHAVING & " having (sum(" & str수량수식 & ") >= 0)"
                    ElseIf 조건_b양수수량 = True And 조건_b수량0포함 = False And 조건_b음수수량 = True Then
                        strHAVING = strHAVING & " having (sum(" & str수량수식 & ") <> 0)"
                    ElseIf 조건_b양수수량 = True And 조건_b수량0포함 = False And 조건_b음수수량 = False Then
                        strHAVING = strHAVING & " having (sum(" & str수량수식 & ") > 0)"
                    ElseIf 조건_b양수수량 = False And 조건_b수량0포함 = True And 조건_b음수수량 = False Then
                        strHAVING = strHAVING & " having (sum(" & str수량수식 & ") = 0)"
                    ElseIf 조건_b양수수량 = False And 조건_b수량0포함 = True And 조건_b음수수량 = True Then
                        strHAVING = strHAVING & " having (sum(" & str수량수식 & ") <= 0)"
                    ElseIf 조건_b양수수량 = False And 조건_b수량0포함 = False And 조건_b음수수량 = True Then
                        strHAVING = strHAVING & " having (sum(" & str수량수식 & ") < 0)"
                    End If
                End If
                If strHAVING <> "" Then
                    strSQL = strSQL & strHAVING
                End If
            End If

            '비교부
            strSQL = strSQL & " ) AS 재고"
            ' The comparison set is built the same way with str비교일자 and 조건_비교일자. It is LEFT
            ' JOINed, so reference rows stay even when the comparison side has nothing for that
            ' pair.
            strSQL = strSQL & " LEFT JOIN ("
            If 조건_b기준일자 = False Then
                If 조건_b위탁출고수량차감 = True Then
                    strSQL = strSQL & " SELECT 상품코드, 창고번호"
                    strSQL = strSQL & "    , (상품현재고-상품데모출고수량-상품위탁출고수량) AS 상품현재고"
                    strSQL = strSQL & "    , 상품AS현재고, 상품데모현재고, 상품수탁현재고, 상품데모출고수량, 상품위탁출고수량"
                    strSQL = strSQL & " FROM " & cls상품현재고.TBLNAME_상품현재고
                Else
                    strSQL = strSQL & " SELECT 상품코드, 창고번호, 상품현재고"
                    If 조건_기타재고포함 = True Then
                        strSQL = strSQL & "    , 상품AS현재고,상품데모현재고,상품수탁현재고"
                        strSQL = strSQL & "    , 상품데모출고수량, 상품위탁출고수량"
                    End If
                    strSQL = strSQL & " FROM " & cls상품현재고.TBLNAME_상품현재고
                End If
                strSQL = strSQL & " WHERE "
                strSQL = strSQL & "        재고구분='4'"
                strSQL = strSQL & "    AND 재고기준일자=" & str비교일자
                If 조건_창고번호 <> 0 Then
                    strSQL = strSQL & " AND 창고번호=" & 조건_창고번호
                End If
                ' Sign filtering on the comparison side exists only in this snapshot branch; the
                ' recomputed comparison branch below adds no HAVING.
                strWHERE = ""
                If 조건_b재고일괄조정 = False Then
                    If 조건_b양수수량 = True And 조건_b수량0포함 = True And 조건_b음수수량 = False Then
                        If strWHERE <> "" Then
                            strWHERE = strWHERE & " AND "
                        End If
                        strWHERE = strWHERE & " (상품현재고 >= 0)"
                    ElseIf 조건_b양수수량 = True And 조건_b수량0포함 = False And 조건_b음수수량 = True Then
                        If strWHERE <> "" Then
                            strWHERE = strWHERE & " AND "
                        End If
                        strWHERE = strWHERE & " (상품현재고 <> 0)"
                    ElseIf 조건_b양수수량 = True And 조건_b수량0포함 = False And 조건_b음수수량 = False Then
                        If strWHERE <> "" Then
                            strWHERE = strWHERE & " AND "
                        End If
                        strWHERE = strWHERE & " (상품현재고 > 0)"
                    ElseIf 조건_b양수수량 = False And 조건_b수량0포함 = True And 조건_b음수수량 = False Then
                        If strWHERE <> "" Then
                            strWHERE = strWHERE & " AND "
                        End If
                        strWHERE = strWHERE & " (상품현재고 = 0)"
                    ElseIf 조건_b양수수량 = False And 조건_b수량0포함 = True And 조건_b음수수량 = True Then
                        If strWHERE <> "" Then
                            strWHERE = strWHERE & " AND "
                        End If
                        strWHERE = strWHERE & " (상품현재고 <= 0)"
                    ElseIf 조건_b양수수량 = False And 조건_b수량0포함 = False And 조건_b음수수량 = True Then
                        If strWHERE <> "" Then
                            strWHERE = strWHERE & " AND "
                        End If
                        strWHERE = strWHERE & " (상품현재고 < 0)"
                    End If
                End If
                If strWHERE <> "" Then
                    strSQL = strSQL & " AND " & strWHERE
                End If
            Else
                '// 재고계산식
                str수량수식 = "case when 전표종류='" & cls전표종류.매입 & "'" _
                        & "     or 전표종류='" & cls전표종류.재고조정 & "'" _
                        & "     or 전표종류='" & cls전표종류.재고이동 & "'" _
                        & "     or 전표종류='" & cls전표종류.정상품전환 & "'" _
                        & "     or 전표종류='" & cls전표종류.사업장입고 & "'" _
                        & "    then 수량 else " _
                        & " (case when 전표종류='" & cls전표종류.매출 & "'" _
                        & "           or 전표종류='" & cls전표종류.AS선출고 & "'" _
                        & "           or 전표종류='" & cls전표종류.AS교체 & "'" _
                        & "           or 전표종류='" & cls전표종류.자체소모 & "'" _
                        & "           or 전표종류='" & cls전표종류.사업장출고 & "'"
                ' Same conditional treatment of consignment outgoing rows as on the reference
                ' side, so both totals use one formula.
                If 조건_b위탁출고수량차감 = True Then
                    str수량수식 = str수량수식 _
                            & "    or 전표종류='" & cls전표종류.데모위탁 & "'" _
                            & "    or 전표종류='" & cls전표종류.판매위탁 & "'"
                End If
                str수량수식 = str수량수식 _
                            & "    then -수량 else 0 end) end"
                Dim str상품AS현재고수식 As String = "case when 전표종류='" & cls전표종류.AS입고 & "' then 수량 else " & " (case when 전표종류='" & cls전표종류.AS출고 & "' OR 전표종류='" & cls전표종류.정상품전환 & "' then -수량 else 0 end) end"
                Dim str상품데모현재고수식 As String = "case when 전표종류='" & cls전표종류.데모수탁 & "' then 수량 else 0 end"
                Dim str상품수탁현재고수식 As String = "case when 전표종류='" & cls전표종류.판매수탁 & "' then 수량 else 0 end"
                Dim str상품데모출고수량수식 As String = "case when 전표종류='" & cls전표종류.데모위탁 & "' then 수량 else 0 end"
                Dim str상품위탁출고수량수식 As String = "case when 전표종류='" & cls전표종류.판매위탁 & "' then 수량 else 0 end"

                strSQL = strSQL & " select "
                ' The comparison date is stamped as 재고기준일자 on the recomputed comparison rows.
                strSQL = strSQL & " 상품코드, 창고번호, " & str비교일자 & " AS 재고기준일자, '4' AS 재고구분"
                strSQL = strSQL & " ,sum(" & str수량수식 & ") as 상품현재고"
                If 조건_기타재고포함 = True Then
                    strSQL = strSQL & " ,sum(" & str상품AS현재고수식 & ") as 상품AS현재고"
                    strSQL = strSQL & " ,sum(" & str상품데모현재고수식 & ") as 상품데모현재고"
                    strSQL = strSQL & " ,sum(" & str상품수탁현재고수식 & ") as 상품수탁현재고"
                    strSQL = strSQL & " ,sum(" & str상품데모출고수량수식 & ") as 상품데모출고수량"
                    strSQL = strSQL & " ,sum(" & str상품위탁출고수량수식 & ") as 상품위탁출고수량"
                End If
                strSQL = strSQL & " from " & cls매입매출장.TBLNAME_매입매출장
                strSQL = strSQL & " where "
                ' The opening rows use the same str기초일자 as the reference side, so both totals
                ' start from the same opening balance.
                strSQL = strSQL & "    (자료종류 ='1' and 거래일자 =" & str기초일자
                strSQL = strSQL & "        and 수량 <> 0"
                If 조건_창고번호 <> 0 Then
                    strSQL = strSQL & " and 창고번호=" & 조건_창고번호
                End If
                strSQL = strSQL & "    )"

                strSQL = strSQL & "    or (자료종류='3'"
                strSQL = strSQL & "        and 거래일자 >=" & str기초일자
                ' The ledger rows are cut off at the comparison date instead of the reference
                ' date.
                strSQL = strSQL & "        and 거래일자 <=" & DatabaseManager.DATE_QT & 조건_비교일자.ToShortDateString & DatabaseManager.DATE_QT
                If 조건_창고번호 <> 0 Then
                    strSQL = strSQL & " and 창고번호=" & 조건_창고번호
                End If
                strSQL = strSQL & "        and 폐기여부='N'"
                strSQL = strSQL & "        and 수량 <> 0"
                strSQL = strSQL & "    )"
                ' Same month-end rule as on the reference side, applied to the comparison date.
                If 조건_비교일자.Day < Date.DaysInMonth(조건_비교일자.Year, 조건_비교일자.Month) Then
                    Dim date1 As Date = Date.Parse(Format(조건_비교일자.Year, "0000") & "-" & Format(조건_비교일자.Month, "00") & "-01")
                    strSQL = strSQL & "    or (자료종류='0'"
                    strSQL = strSQL & "        and 거래일자 >=" & DatabaseManager.DATE_QT & date1.ToShortDateString & DatabaseManager.DATE_QT
                    strSQL = strSQL & "        and 거래일자 <=" & DatabaseManager.DATE_QT & 조건_비교일자.ToShortDateString & DatabaseManager.DATE_QT
                    If 조건_창고번호 <> 0 Then
                        strSQL = strSQL & " and 창고번호=" & 조건_창고번호
                    End If
                    strSQL = strSQL & "        and 폐기여부='N'"
                    strSQL = strSQL & "        and 수량 <> 0"
                    strSQL = strSQL & "    )"
                End If
                strSQL = strSQL & " group by 상품코드, 창고번호"
            End If


            ' Rows match on both product code and warehouse, so a product held in several
            ' warehouses is compared per warehouse.
            strSQL = strSQL & " ) 비교 ON 재고.상품코드=비교.상품코드 AND 재고.창고번호=비교.창고번호"


            'LEFT JOIN 매입가부
            strSQL = strSQL & " LEFT JOIN " & cls상품매입가격.TBLNAME_상품매입가격 & " as 매입가"
            ' Purchase price is joined by product code only, so every warehouse row of a product
            ' gets the same price.
            strSQL = strSQL & " on 재고.상품코드=매입가.상품코드"

            '상품마스터와 연결
            strSQL = strSQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " AS 상품"
            ' The master join key is the configured code column, not a fixed name.
            strSQL = strSQL & "        ON 재고.상품코드=상품." & objInfo상품마스터.상품코드
            '창고정보
            strSQL = strSQL & " LEFT JOIN " & cls창고정보.TBLNAME_창고정보 & " AS 창고"
            strSQL = strSQL & "        ON 재고.창고번호=창고.창고번호"

            ' The category join is added only when the master has a category column and the
            ' category table has a code column.
            If objInfo상품마스터.상품분류코드 <> "" Then
                Dim str상품분류코드_sql As String
                Dim objInfo상품분류 As cls상품분류_필드정보
                str상품분류코드_sql = objInfo상품마스터.상품분류코드
                objInfo상품분류 = Common.g_작업환경.m_cls상품분류_필드정보
                If objInfo상품분류.분류코드 <> "" Then
                    strSQL = strSQL & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " AS 분류"
                    strSQL = strSQL & " ON 상품." & str상품분류코드_sql & "=분류." & objInfo상품분류.분류코드
                End If
                objInfo상품분류 = Nothing
            End If

            '기초재고, 기초금액을 구한다.
            If 조건_기타재고포함 = True Then
                ' The opening join takes 자료종류 '1', 매입 rows on the opening date for the same
                ' product and warehouse, and supplies 기초재고 and 기초매입가격.
                strSQL = strSQL & " LEFT JOIN "
                strSQL = strSQL & " " & cls매입매출장.TBLNAME_매입매출장 & " 기초"
                strSQL = strSQL & " on 재고.상품코드=기초.상품코드"
                strSQL = strSQL & "    and 기초.자료종류='1'"                       '// 기초
                strSQL = strSQL & "    and 기초.거래일자=" & str기초일자
                strSQL = strSQL & "    and 기초.전표종류='" & cls전표종류.매입 & "'"      '// 전표종류=매입
                strSQL = strSQL & "    and 재고.창고번호=기초.창고번호"
            End If

            If 조건_b재고일괄조정 = True Then
                ' Stock-take rows are matched on the reference date, or on the working date when
                ' no reference date is set, for the same warehouse, and only rows whose 폐기여부 is
                ' 'N'.
                strSQL = strSQL & " LEFT JOIN " & cls상품실사재고.TBLNAME_상품실사재고 & " 실재"
                strSQL = strSQL & "    ON 재고.상품코드=실재.상품코드"
                If 조건_b기준일자 = True Then
                    strSQL = strSQL & " AND 실재.조사일자=" & DatabaseManager.DATE_QT & 조건_기준일자.ToShortDateString & DatabaseManager.DATE_QT
                Else
                    strSQL = strSQL & " AND 실재.조사일자=" & DatabaseManager.DATE_QT & Common.g_작업환경.작업일자.ToShortDateString & DatabaseManager.DATE_QT
                End If
                strSQL = strSQL & " and 재고.창고번호=실재.창고번호"
                strSQL = strSQL & " AND 실재.폐기여부='N'"
            End If
            '상품단종 포함
            strWHERE = ""
            ' Discontinued products are excluded unless 조건_b단종포함 is set, and only when the master
            ' has a discontinued-flag column.
            If 조건_b단종포함 = False And Trim(objInfo상품마스터.상품단종여부) <> "" Then
                If strWHERE <> "" Then
                    strWHERE = strWHERE & " AND "
                End If
                strWHERE = strWHERE & " 상품." & objInfo상품마스터.상품단종여부 & "='N'"
            End If
            '폐기여부 부분 추가
            If objInfo상품마스터.상품폐기여부 <> "" Then
                If strWHERE <> "" Then
                    strWHERE = strWHERE & " AND "
                End If
                ' Keeps only products whose discard flag equals str폐기여부 as set at the start.
                strWHERE = strWHERE & " 상품." & objInfo상품마스터.상품폐기여부 & "='" & str폐기여부 & "'"
            End If
            '상품분류코드
            If Not 조건_상품분류코드 = "" And objInfo상품마스터.상품분류코드 <> "" Then
                If strWHERE <> "" Then
                    strWHERE = strWHERE & " AND "
                End If
                ' ODBC binds '?' markers by position, so the parameter names are ignored and the
                ' AddWithValue order must follow the order of '?' in the final text. Every
                ' placeholder in the statement is in this WHERE. The category filter is a prefix
                ' match: "A1" matches "A1" and "A10".
                strWHERE = strWHERE & " 상품." & objInfo상품마스터.상품분류코드 & " LIKE ?"
                myCmd.Parameters.AddWithValue("@상품분류코드", 조건_상품분류코드 & "%")
            End If

            '검색어
            If Trim(조건_str검색어) <> "" Then
                ' The search term is wrapped in '%' on both sides, and the same pattern is bound
                ' once for each OR'd column, in the order the columns are appended. The product
                ' code is always searched; the other columns only when configured.
                Dim str검색어패턴 As String = "%" & 조건_str검색어 & "%"
                If strWHERE <> "" Then
                    strWHERE = strWHERE & " AND "
                End If
                strWHERE = strWHERE & " (상품." & objInfo상품마스터.상품코드 & " LIKE ?"
                myCmd.Parameters.AddWithValue("@상품코드", str검색어패턴)
                If objInfo상품마스터.상품제조사 <> "" Then
                    strWHERE = strWHERE & " OR 상품." & objInfo상품마스터.상품제조사 & " LIKE ?"
                    myCmd.Parameters.AddWithValue("@상품제조사", str검색어패턴)
                End If
                If objInfo상품마스터.상품모델명 <> "" Then
                    strWHERE = strWHERE & " OR 상품." & objInfo상품마스터.상품모델명 & " LIKE ?"
                    myCmd.Parameters.AddWithValue("@상품모델명", str검색어패턴)
                End If
                If objInfo상품마스터.상품명 <> "" Then
                    strWHERE = strWHERE & " OR 상품." & objInfo상품마스터.상품명 & " LIKE ?"
                    myCmd.Parameters.AddWithValue("@상품명", str검색어패턴)
                End If
                If objInfo상품마스터.상품규격 <> "" Then
                    strWHERE = strWHERE & " OR 상품." & objInfo상품마스터.상품규격 & " LIKE ?"
                    myCmd.Parameters.AddWithValue("@상품규격", str검색어패턴)
                End If
                If objInfo상품마스터.상품검색키워드 <> "" Then
                    strWHERE = strWHERE & " OR 상품." & objInfo상품마스터.상품검색키워드 & " LIKE ?"
                    myCmd.Parameters.AddWithValue("@상품검색키워드", str검색어패턴)
                End If
                strWHERE = strWHERE & ")"
            End If


            ' These conditions filter the outer joined result, not the derived 재고 or 비교 sets.
            If strWHERE <> "" Then
                strSQL = strSQL & " WHERE " & strWHERE
            End If

            '------------------------------------------------------------------------------------------------------------------------------------------------------
            '정렬순서
            strORDER = ""
            ' Sort keys join in a fixed order: 정렬1 (category code or name), then 정렬2 (manufacturer
            ' or model), then 정렬3 (name, code, spec or unit). A key is used only when its master
            ' column is configured.
            If Not objInfo상품마스터.상품분류코드 = "" And 조건_정렬1 = "분류코드" Then
                If strORDER <> "" Then
                    strORDER = strORDER & ","
                End If
                strORDER = strORDER & " 상품." & objInfo상품마스터.상품분류코드
            End If
            If Not objInfo상품마스터.상품분류코드 = "" And 조건_정렬1 = "분류명" Then
                If strORDER <> "" Then
                    strORDER = strORDER & ","
                End If
                strORDER = strORDER & " 분류.상품분류명"
            End If
            If Not objInfo상품마스터.상품제조사 = "" And 조건_정렬2 = "제조사" Then
                If strORDER <> "" Then
                    strORDER = strORDER & ","
                End If
                strORDER = strORDER & " 상품." & objInfo상품마스터.상품제조사
            End If
            If Not objInfo상품마스터.상품모델명 = "" And 조건_정렬2 = "모델명" Then
                If strORDER <> "" Then
                    strORDER = strORDER & ","
                End If
                strORDER = strORDER & " 상품." & objInfo상품마스터.상품모델명
            End If
            If Not objInfo상품마스터.상품명 = "" And 조건_정렬3 = "품명" Then
                If strORDER <> "" Then
                    strORDER = strORDER & ","
                End If
                strORDER = strORDER & " 상품." & objInfo상품마스터.상품명
            End If
            ' Sorting by code uses 재고.상품코드, so it needs no configured master column.
            If 조건_정렬3 = "코드" Then
                If strORDER <> "" Then
                    strORDER = strORDER & ","
                End If
                strORDER = strORDER & " 재고.상품코드"
            End If
            If Not objInfo상품마스터.상품규격 = "" And 조건_정렬3 = "규격" Then
                If strORDER <> "" Then
                    strORDER = strORDER & ","
                End If
                strORDER = strORDER & " 상품." & objInfo상품마스터.상품규격
            End If
            If Not objInfo상품마스터.상품단위 = "" And 조건_정렬3 = "단위" Then
                If strORDER <> "" Then
                    strORDER = strORDER & ","
                End If
                strORDER = strORDER & " 상품." & objInfo상품마스터.상품단위
            End If
            If strORDER <> "" Then
                strSQL = strSQL & " ORDER BY " & strORDER
            End If

            objInfo상품마스터 = Nothing

            ' strLIMIT is empty except in the capped MySQL case, and it must follow ORDER BY.
            strSQL = strSQL & strLIMIT
            myCmd.CommandText = strSQL

            '------------------------------------------------------------------------------------------------------------------------------------------------------

            myReader = myCmd.ExecuteReader
            Dim nCnt, nRows As Integer
            Dim b재계산 As Boolean
            Dim dbl합계수량 As Double, dbl합계금액 As Double
            Dim strFieldValue As String
            Dim str수식구분 As String
            Dim dbl상품금액, 상품현재고, 상품비교재고, dbl기초매입가격, dbl수량 As Double
            Dim str현재분류코드 As String
            ' After Case 9, dweb원세액포함 holds the display price for the current row: with or without
            ' tax, depending on the option. n공급금액 and n총금액 hold the tax-excluded and tax-included
            ' prices that feed the 결과_ totals.
            Dim dweb원세액포함, n총금액, n공급금액 As Double  '// 매입금액

            If myReader.HasRows Then
                ' In report mode the sheet grows by this many rows at a time, with a header drawn
                ' for each block.
                Dim nREFRESH_ROW As Integer = 53
                '지역변수값 초기화
                b재계산 = False
                dbl합계수량 = 0
                dbl합계금액 = 0
                dbl수량 = 0
                str현재분류코드 = ""
                ' The sentinel makes the first row adopt its own category code as the previous
                ' code, so no subtotal is written before the first group.
                Dim strOld분류코드 As String = "strOld분류코드"
                상품현재고 = 0
                상품비교재고 = 0
                nRows = 0
                결과_n자료개수 = 0
                결과_n합계수량 = 0
                결과_d재고금액세액미포함 = 0
                결과_d재고금액세액포함 = 0
                '// 매입금액 구하기
                dweb원세액포함 = 0
                n공급금액 = 0
                n총금액 = 0

                Do While myReader.Read
                    ' Report mode adds a whole page block when nRows reaches a block boundary;
                    ' screen mode adds one row per record.
                    If b보고서출력 Then
                        If nRows Mod nREFRESH_ROW = 0 Then
                            spread상품재고장.ActiveSheet.AddRows(nRows, nREFRESH_ROW)
                            Call drawHeader상품재고장(spread상품재고장, nRows, nREFRESH_ROW)
                        End If
                    Else
                        spread상품재고장.ActiveSheet.AddRows(nRows, 1)
                    End If
                    ' Reads the 상품분류코드 alias, which is '' when the master has no category column,
                    ' so subtotals then never trigger after the first row.
                    str현재분류코드 = Trim(cls공통.checknull(myReader.Item("상품분류코드"), "S"))
                    If strOld분류코드 = "strOld분류코드" Then strOld분류코드 = str현재분류코드

                    '소계처리
                    If 조건_b소계표시 = True And str현재분류코드 <> strOld분류코드 Then
                        ' A category change writes the previous group's totals into the current
                        ' row, and the record moves down one row. In report mode no row is
                        ' inserted, because the page block already reserved it. Group totals reset
                        ' afterwards.
                        With spread상품재고장.ActiveSheet
                            If Not b보고서출력 Then
                                .AddRows(nRows, 1)
                            End If
                            .Cells(nRows, SPD상품재고장COL.상품명).Text = "소계"
                            .Cells(nRows, SPD상품재고장COL.상품현재고).Text = cls작업환경.format_internal_qty(dbl합계수량)
                            .Cells(nRows, SPD상품재고장COL.상품재고금액).Text = cls작업환경.format_internal(dbl합계금액)
                            .Rows(nRows).BackColor = System.Drawing.Color.Beige
                        End With
                        strOld분류코드 = str현재분류코드
                        dbl합계수량 = 0
                        dbl합계금액 = 0
                        nRows = nRows + 1
                    End If

                    ' With 53 rows per block, this fires when nRows is 52, 105 and so on. A footer
                    ' goes on that row, and the next block is added with its header.
                    If b보고서출력 = True And nRows Mod nREFRESH_ROW = nREFRESH_ROW - 1 Then
                        '푸터작성(페이지마다)
                        Call drawFooter상품재고장(spread상품재고장, nRows)
                        spread상품재고장.ActiveSheet.AddRows(nRows, nREFRESH_ROW)
                        Call drawHeader상품재고장(spread상품재고장, nRows, nREFRESH_ROW)
                    End If
                        'strFieldsArray
                        For nCnt = 0 To COL_COUNT - 1
                            strFieldValue = ""
                            ' "C" writes the value as cell text. "B" writes it as a Formula, used
                            ' for the "True"/"False" values of check-style columns.
                            str수식구분 = "C"
                            Select Case nCnt
                                Case 0
                                    strFieldValue = Trim(cls공통.checknull(myReader.Item(strFieldsArray(nCnt)), "S"))

                                Case 1
                                    '상품코드
                                    strFieldValue = Trim(cls공통.checknull(myReader.Item(strFieldsArray(nCnt)), "S"))
                                    ' When the product code is empty, the category code is shown
                                    ' in its place.
                                    If strFieldValue = "" Then
                                        strFieldValue = cls공통.checknull(myReader.Item("상품분류코드"), "S")
                                    End If
                                Case 4
                                    '상품명
                                    strFieldValue = Trim(cls공통.checknull(myReader.Item(strFieldsArray(nCnt)), "S"))
                                Case 8
                                    '// 매입가격
                                    str수식구분 = "B"
                                    strFieldValue = cls공통.checknull(myReader.Item("매입가격세액포함"), "S")
                                    ' Shows True only when the stored price includes tax and
                                    ' tax-inclusive display is requested.
                                    If strFieldValue.ToUpper = "Y" And 조건_b세액포함 = True Then
                                        strFieldValue = "True"
                                    Else
                                        strFieldValue = "False"
                                    End If

                                Case 9
                                    '// 매입가격
                                    dweb원세액포함 = cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("매입가격")), "D")
                                    b재계산 = True
                                    If Trim(cls공통.checknull(myReader.Item("매입가격세액포함"), "S")).ToUpper = "N" Then b재계산 = False
                                    n총금액 = dweb원세액포함
                                    If b재계산 = False Then
                                        n총금액 = cls작업환경.round_internal(dweb원세액포함 * ((Common.g_작업환경.d부가세율 + 100) / 100))
                                    End If
                                    n공급금액 = dweb원세액포함
                                    If b재계산 = True Then
                                        n공급금액 = cls작업환경.round_internal(dweb원세액포함 / ((Common.g_작업환경.d부가세율 + 100) / 100))
                                    End If
                                    If 조건_b세액포함 = True Then
                                        If b재계산 = False Then
                                            dweb원세액포함 = n총금액
                                        End If
                                    Else
                                        If b재계산 = True Then
                                            dweb원세액포함 = n공급금액
                                        End If
                                    End If
                                    strFieldValue = cls작업환경.format_internal_price(dweb원세액포함)

                                Case 10
                                    '// 변경된 매입단가
                                    strFieldValue = cls작업환경.format_internal_price(cls공통.checknull(myReader.Item(strFieldsArray(nCnt)), "D"))
                                Case 13
                                    '창고명
                                    strFieldValue = Trim(cls공통.checknull(myReader.Item(strFieldsArray(nCnt)), "S")) & "=" & cls공통.checknull(myReader.Item("창고번호"), "S")
                                Case 11
                                    ' The opening price is scaled by (rate+100)/100 for
                                    ' tax-inclusive display, without checking the tax flag.
                                    dbl기초매입가격 = cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("기초매입가격")), "D")
                                    If 조건_b세액포함 = True Then
                                        dbl기초매입가격 = cls작업환경.round_internal(dbl기초매입가격 * ((Common.g_작업환경.d부가세율 + 100) / 100))
                                    End If
                                    strFieldValue = cls작업환경.format_internal_price(dbl기초매입가격)
                                Case 12
                                    strFieldValue = cls작업환경.format_internal_qty(cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("기초재고")), "D"))
                                    ' A zero quantity formats as "0" and is shown blank; the later
                                    ' quantity columns follow the same rule.
                                    If strFieldValue = "0" Then strFieldValue = ""
                                Case 14
                                    strFieldValue = cls작업환경.format_internal_qty(cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("비교재고")), "D"))
                                    If strFieldValue = "0" Then strFieldValue = ""
                                Case 15
                                    '상품현재고
                                    상품현재고 = cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("상품현재고")), "D")
                                    상품비교재고 = cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("비교재고")), "D")
                                    strFieldValue = cls작업환경.format_internal_qty(상품현재고)
                                    If strFieldValue = "0" Then strFieldValue = ""

                                    ' The current-stock cell is highlighted when it equals a
                                    ' non-zero comparison quantity; equal zero quantities are left
                                    ' plain.
                                    If 상품비교재고 <> 0 And 상품비교재고 = 상품현재고 Then
                                        spread상품재고장.ActiveSheet.Cells(nRows, SPD상품재고장COL.상품현재고).ForeColor = Color.White
                                        spread상품재고장.ActiveSheet.Cells(nRows, SPD상품재고장COL.상품현재고).BackColor = Color.FromArgb(100, 100, 250)
                                    End If

                                Case 16 '실사재고
                                    If 조건_b재고일괄조정 Then
                                        strFieldValue = cls작업환경.format_internal_qty(cls공통.checknull(myReader.Item("실사재고"), "D"))
                                        If Trim(cls공통.checknull(myReader.Item("조정여부"), "S")) = "Y" Then
                                            ' An adjusted row colours the adjusted-quantity column
                                            ' (SPD상품재고장COL.조정후수량).
                                            spread상품재고장.ActiveSheet.Cells(nRows, SPD상품재고장COL.조정후수량).BackColor = myCOLOR.COLOR_재고조정수량
                                        End If
                                        ' The stock-take cell is blank only when both the counted
                                        ' and the adjusted quantity are zero.
                                        If cls공통.checknull(myReader.Item("조정수량"), "D") = 0 AndAlso strFieldValue = 0 Then
                                            strFieldValue = ""
                                        End If
                                    End If
                                Case 17 '조정수량
                                    If 조건_b재고일괄조정 Then
                                        strFieldValue = cls작업환경.format_internal_qty(cls공통.checknull(myReader.Item("조정수량"), "D"))
                                        If strFieldValue = 0 Then strFieldValue = ""
                                    End If
                                    ' Outside bulk-adjustment mode the value stays "", so the
                                    ' stock-take column is coloured only when an adjusted quantity
                                    ' is shown.
                                    If strFieldValue <> "" Then
                                        spread상품재고장.ActiveSheet.Cells(nRows, SPD상품재고장COL.실사수량).BackColor = myCOLOR.COLOR_실사재고수량
                                    End If
                                Case 18 '조정여부
                                    If 조건_b재고일괄조정 Then
                                        strFieldValue = Trim(cls공통.checknull(myReader.Item("조정여부"), "S"))
                                    End If
                                Case 19
                                    '상품금액
                                    dbl상품금액 = cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("상품현재고")), "D") * dweb원세액포함
                                    strFieldValue = cls작업환경.format_internal(dbl상품금액)
                                    상품현재고 = cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("상품현재고")), "D")
                                    결과_d재고금액세액미포함 = 결과_d재고금액세액미포함 + (상품현재고 * n공급금액)
                                    결과_d재고금액세액포함 = 결과_d재고금액세액포함 + (상품현재고 * n총금액)
                                Case 20
                                    ' Cases 20 to 22 show the zero-filled or summed sub-stock
                                    ' quantities, with zero shown blank.
                                    strFieldValue = cls작업환경.format_internal_qty(cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("상품AS현재고")), "D"))
                                    If strFieldValue = "0" Then strFieldValue = ""
                                Case 21
                                    strFieldValue = cls작업환경.format_internal_qty(cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("상품데모현재고")), "D"))
                                    If strFieldValue = "0" Then strFieldValue = ""
                                Case 22
                                    strFieldValue = cls작업환경.format_internal_qty(cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("상품수탁현재고")), "D"))
                                    If strFieldValue = "0" Then strFieldValue = ""
                                Case 23
                                    '단종여부
                                    str수식구분 = "B"
                                    strFieldValue = Trim(cls공통.checknull(myReader.Item("상품단종여부"), "S"))
                                    ' Discontinued products colour the whole row and show a
                                    ' checked value.
                                    If strFieldValue = "Y" Then
                                        strFieldValue = "True"
                                        spread상품재고장.ActiveSheet.Rows(nRows).BackColor = myCOLOR.COLOR_단종상품
                                        spread상품재고장.ActiveSheet.Rows(nRows).ForeColor = myCOLOR.FCOLOR_단종상품
                                    Else
                                        strFieldValue = "False"
                                    End If
                                Case Else
                                    ' Positions with an empty field name are left blank.
                                    If strFieldsArray(nCnt) <> "" Then
                                        strFieldValue = cls공통.checknull(myReader.GetValue(myReader.GetOrdinal(strFieldsArray(nCnt))), "S")
                                    End If
                            End Select
                            If str수식구분 = "B" Then
                                spread상품재고장.ActiveSheet.Cells(nRows, nCnt).Formula = strFieldValue
                            Else
                                spread상품재고장.ActiveSheet.Cells(nRows, nCnt).Text = strFieldValue
                            End If
                        Next

                        ' Group and overall quantity totals use the unformatted current stock. The
                        ' group amount uses the last amount computed by Case 19.
                        dbl수량 = cls공통.checknull(myReader.Item("상품현재고"), "D")
                        dbl합계수량 = dbl합계수량 + dbl수량
                        dbl합계금액 = dbl합계금액 + dbl상품금액
                        결과_n합계수량 = 결과_n합계수량 + dbl수량

                        결과_n자료개수 = 결과_n자료개수 + 1
                        ' nRows advances once per record; subtotal rows advance it separately.
                        nRows = nRows + 1
                Loop
                ' The last group's subtotal is written after the loop, since no category change
                ' follows it.
                If nRows > 0 And 조건_b소계표시 = True Then
                    With spread상품재고장.ActiveSheet
                        If Not b보고서출력 Then
                            .AddRows(nRows, 1)
                        End If
                        .Cells(nRows, SPD상품재고장COL.상품명).Text = "소계"
                        .Cells(nRows, SPD상품재고장COL.상품현재고).Text = cls작업환경.format_internal_qty(dbl합계수량)
                        .Cells(nRows, SPD상품재고장COL.상품재고금액).Text = cls작업환경.format_internal(dbl합계금액)
                        .Rows(nRows).BackColor = System.Drawing.Color.Beige
                    End With
                End If
            End If

            ' On success the reader is closed here, before resetodbcCmd releases the command.
            myReader.Close()

        Catch ex As Exception
            ' On failure the command is reset and the spread is re-enabled before rethrowing, so
            ' the screen is usable again.
            loadSpread상품재고비교 = False
            Call DatabaseManager.resetodbcCmd(myCmd, myReader)
            spread상품재고장.Cursor = Cursors.Default
            With spread상품재고장
                .Enabled = True
                .Visible = True
            End With
            ' Only the original exception's text survives; its type is replaced by a plain
            ' Exception.
            Throw New Exception(ex.ToString)
        End Try
        ' The success path releases the command and reader and shows the rebuilt spread again.
        Call DatabaseManager.resetodbcCmd(myCmd, myReader)
        With spread상품재고장
            .Enabled = True
            .Visible = True
        End With
    End Function

End Class
