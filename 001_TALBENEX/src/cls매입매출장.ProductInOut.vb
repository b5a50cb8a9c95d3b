' Builds a per-product stock in/out ledger on a FarPoint spread sheet. loadSpread상품별입출고현황 first
' gets balances from get이월재고 and writes them as a carry-forward row. It then queries the ledger
' table, joined to the customer master, warehouses and per-date purchase prices and ordered by
' date and slip number, and writes one row per record. Each record's quantity goes into one
' movement column chosen by its slip type. That quantity is added to a month accumulator and to a
' running accumulator seeded from the carry-forward, so the balance columns read as stock after
' each record. Monthly subtotal rows are inserted when the month changes and 월계 display is on, and
' a final 월계 row and a 누계 row close the sheet.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports FarPoint.Win.Spread
Partial Public Class cls매입매출장
    ' loadSpread상품별입출고현황의 열 위치: 0 일자, 1 전표타입(이월·월계·누계 행은 "0"), 2 전표종류
    Public Enum E_ColumnID
        E_일자 = 0
        ''' <summary>
        ''' 전표타입 is set to "0" on the 이월 row, the mid-period 월계 rows and the 누계 row. Record rows
        ''' take this column from the field named in strFieldsArray(1).
        ''' </summary>
        E_전표타입 = 1
        E_전표종류 = 2
    End Enum
    ' 수량 열: 7 매입 ~ 25 수탁입출 (loadSpread상품별입출고현황의 Case 번호와 같다)
    Public Enum VIEW_COL
        ''' <summary>
        ''' Summary rows fill only the quantity columns listed here. 매입단가 is written on the 이월 row
        ''' alone, and 매출단가 on no summary row. Record rows fill both price columns with unit prices.
        ''' </summary>
        V_매입 = 7
        V_매입단가 = 8
        V_매출 = 9
        V_매출단가 = 10
        V_AS선출고 = 11
        V_AS교체 = 12
        V_자체소모 = 13
        V_재고조정 = 14
        V_재고이동 = 15
        V_정상품전환 = 16
        V_사업장입고 = 17
        V_사업장출고 = 18
        ''' <summary>
        ''' 재고수량 and 실재고 show the running balance after each record rather than that record's own
        ''' movement. AS입출, 데모입출 and 수탁입출 likewise show running totals.
        ''' </summary>
        V_재고수량 = 19
        V_데모출입 = 20
        V_위탁출입 = 21
        V_실재고 = 22
        V_AS입출 = 23
        V_데모입출 = 24
        V_수탁입출 = 25
    End Enum
    ''' <summary>
    ''' Clears the sheet and refills it from scratch. It returns False only when get이월재고 fails,
    ''' which leaves the sheet empty; any other failure is rethrown. strFieldsArray must hold at
    ''' least COL_COUNT entries. The names it gives for columns 0, 4, 6 and the Case Else columns
    ''' must be result columns of the query (입출.* plus 거래처명, 창고명 and 일자별매입단가), because GetOrdinal
    ''' and Item throw on an unknown name. 검색조건.n자료개수 ends as the number of records read.
    ''' </summary>
    Public Function loadSpread상품별입출고현황(ByRef spread상품별입출고현황 As FarPoint.Win.Spread.FpSpread,
                                       ByVal strFieldsArray() As String,
                                       ByVal COL_COUNT As Integer,
                                       ByVal 검색조건 As cls매입매출장검색조건,
                                       Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim dbCmd As OdbcCommand
        Dim dbRd As OdbcDataReader
        Dim strWhere As String
        Dim strDATE As String
        Dim row_index As Integer
        Dim strOrderBy As String
        Dim strFieldset As String
        Dim strTableFrom As String
        Dim i As Integer
        Dim t_매입단가 As Double
        Dim t_매출단가 As Double
        Dim t_단가 As Double
        Dim strFieldValue As String
        Dim b창고선택 As Boolean
        Dim str창고선택 As String
        Dim strTemp As String
        Dim n전표수량 As Double
        Dim n전표단가 As Double
        Dim n평균매입단가 As Double
        Dim str폐기여부 As String

        Dim n월 As Integer
        Dim n월_지정 As Integer

        Dim b첫번째 As Boolean
        Dim str전표종류 As String

        ' Carry-forward totals and unit prices filled by get이월재고.
        Dim cls이월 As New cls상품별이월잔액

        ' Quantities of the current record only. They are reset per record, so at most the field
        ' that matches its slip type is set.
        Dim cls전표수량 As New cls누계수량
        ' Carry-forward quantities copied into the accumulator shape. They are used for the 이월 row
        ' and to seed cls누계.
        Dim cls이월수량 As New cls누계수량


        ' cls월계 sums the current month's movements from zero. cls누계 starts from the carry-forward,
        ' so its 재고수량 is a balance rather than a period total.
        Dim cls월계 As New cls누계수량
        Dim cls누계 As New cls누계수량
        Dim str거래처명 As String
        Dim str창고명 As String
        Dim str거래일자 As String = "차"

        loadSpread상품별입출고현황 = True

        Try
            ' Because the sheet is cleared first, a False return from get이월재고 leaves it empty, and
            ' every row below is appended with AddRows.
            spread상품별입출고현황.ActiveSheet.RowCount = 0

            With cls이월수량
                .init()
                ' Balances are requested for the same product, warehouse and start date that the
                ' query below filters on, so the carry-forward row lines up with the first listed
                ' record.
                If get이월재고("", 검색조건.상품코드, 검색조건.창고번호, 검색조건.시작일자, cls이월, False) = False Then
                    Return False
                End If

                .매입 = cls이월.매입수량합계
                .매입단가 = cls이월.매입단가
                .매출 = cls이월.매출수량합계
                .매출단가 = cls이월.매출단가

                .AS선출고 = cls이월.AS선출고합계
                .AS교체 = cls이월.AS교체합계
                .자체소모 = cls이월.자체소모합계
                .재고조정 = cls이월.재고조정합계
                .재고이동 = cls이월.재고이동합계
                .정상품전환 = cls이월.정상품전환합계
                .데모출입 = cls이월.데모출입합계
                .위탁출입 = cls이월.위탁출입합계
                ' AS입출 nets inbound against outbound and also removes 정상품전환. The per-record
                ' accumulation into cls월계 and cls누계 uses the same rule. Example: AS입고 5, AS출고 2
                ' and 정상품전환 1 give 2.
                .AS입출 = cls이월.AS입고합계 - cls이월.AS출고합계 - cls이월.정상품전환합계
                .데모입출 = cls이월.데모입출합계
                .수탁입출 = cls이월.수탁입출합계
                .사업장입고 = cls이월.사업장입고수량합계
                .사업장출고 = cls이월.사업장출고수량합계

                ' 재고수량 is taken directly from cls이월.재고, not recomputed from the movement fields
                ' above.
                .재고수량 = cls이월.재고
            End With

            If cls이월.최저매입가 = 0 Then cls이월.최저매입가 = 1.0E+99

            ' The 폐기여부 filter is always applied. By default only rows marked 'N' are listed, and
            ' b폐기여부 = True lists only 'Y' rows.
            str폐기여부 = "N"
            If b폐기여부 = True Then str폐기여부 = "Y"

            ' dbCmd and dbRd come from DatabaseManager and are released through resetodbcCmd on
            ' both the success path and the failure path. Parameters are cleared because ODBC
            ' binds ? placeholders by position.
            DatabaseManager.setodbcCmd(dbCmd, dbRd)
            dbCmd.Parameters.Clear()
            strWhere = ""

            ' Every filter term uses the same "append AND if non-empty" pattern. 자료종류='0' is
            ' always the first term, so strWhere is never empty from here on.
            If strWhere <> "" Then strWhere = strWhere & " AND "
            strWhere = strWhere & " 입출.자료종류='0'"

            ' Year 1 is DateTime's default value and is treated as no bound. Dates are inlined as
            ' ToShortDateString text wrapped in DATE_QT, not passed as parameters, so the text
            ' follows the current culture's short date format.
            If 검색조건.시작일자.Year <> 1 Then
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & " 입출.거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString() & DatabaseManager.DATE_QT
            End If
            If 검색조건.종료일자.Year <> 1 Then
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & " 입출.거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString() & DatabaseManager.DATE_QT
            End If

            ' ODBC placeholders are positional. The 검색어 parameter is added before 상품코드 because its
            ' ? appears earlier in the WHERE text. Any new parameterised term must be added in the
            ' order it appears in the SQL.
            If 검색조건.검색어 <> "" Then
                ' With a separate customer master whose name field is blank, the join below is not
                ' made, so the search word is not applied and no 거래처 alias is referenced.
                If Common.g_작업환경.DB분리여부_거래처마스터 Then
                    With Common.g_작업환경.m_cls거래처마스터_필드정보
                        If .거래처명 <> "" Then
                            If strWhere <> "" Then strWhere = strWhere & " AND "
                            strWhere = strWhere & " 거래처." & .거래처명 & " LIKE ?"
                            dbCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                        End If
                    End With
                Else
                    If strWhere <> "" Then strWhere = strWhere & " AND "
                    strWhere = strWhere & " 거래처.거래처명 LIKE ?"
                    dbCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                End If
            End If
            strTemp = ""

            ' Product and warehouse conditions are grouped in parentheses. The warehouse number is
            ' inlined as an integer, and 0 means no warehouse filter.
            If 검색조건.상품코드 <> "" Then
                strTemp = strTemp & " 입출.상품코드=?"
                dbCmd.Parameters.AddWithValue("상품코드", 검색조건.상품코드)
            End If

            If 검색조건.창고번호 <> 0 Then
                If strTemp <> "" Then strTemp = strTemp & " AND "
                strTemp = strTemp & " 입출.창고번호=" & 검색조건.창고번호
            End If
            If strTemp <> "" Then
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "(" & strTemp & ")"
            End If

            If strWhere <> "" Then strWhere = strWhere & " AND "
            strWhere = strWhere & " 입출.폐기여부='" & str폐기여부 & "'"
            ' strWhere is non-empty at this point because of its first and last terms, so a WHERE
            ' clause is always emitted.
            If strWhere <> "" Then strWhere = " WHERE " & strWhere

            ' The customer name column and join depend on the same settings as the search filter
            ' above, so the two blocks must change together. When no name field is configured, an
            ' empty 거래처명 is still selected, so column 4 can read it.
            If Common.g_작업환경.DB분리여부_거래처마스터 Then
                With Common.g_작업환경.m_cls거래처마스터_필드정보
                    If .거래처명 <> "" Then
                        strFieldset = ",거래처." & .거래처명 & " AS 거래처명"
                        strTableFrom = " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " AS 거래처" &
                                                " ON 입출.거래처코드=거래처." & .거래처코드
                    Else
                        strFieldset = ",'' AS 거래처명"
                        strTableFrom = ""
                    End If
                End With
            Else
                strFieldset = ",거래처.거래처명"
                strTableFrom = " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " AS 거래처" &
                                                " ON 입출.거래처코드=거래처.거래처코드"
            End If
            strFieldset = strFieldset & ", 창고.창고명"
            ' 일자별매입단가 comes from the per-date purchase price table, matched on date, slip number
            ' and product. The LEFT JOINs keep records that have no matching price, warehouse or
            ' customer row.
            strFieldset = strFieldset & ", 일단.매입가격세액미분리 AS 일자별매입단가"
            strTableFrom = strTableFrom & " LEFT JOIN " & cls창고정보.TBLNAME_창고정보 & " 창고 ON 입출.창고번호=창고.창고번호"
            strTableFrom = strTableFrom & " LEFT JOIN " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " 일단 "
            strTableFrom = strTableFrom & "       ON 입출.거래일자=일단.거래일자 AND 입출.전표번호=일단.전표번호 AND 입출.상품코드=일단.상품코드"

            ' This ordering is required. Month breaks are detected by comparing each record's
            ' month with the previous one, and the running balances depend on record order.
            strOrderBy = " ORDER BY 입출.거래일자, 입출.전표번호"
            strDATE = "SELECT 입출.*" &
                        strFieldset &
                " FROM " & TBLNAME_매입매출장 & " AS 입출 " &
                strTableFrom &
                strWhere & strOrderBy
            dbCmd.CommandText = strDATE

            dbRd = dbCmd.ExecuteReader()

            n전표수량 = 0
            n전표단가 = 0

            t_단가 = 0
            row_index = 0
            검색조건.n자료개수 = 0

            ' Row 0 is always the 이월 row and is written even when the query returns nothing.
            spread상품별입출고현황.ActiveSheet.AddRows(row_index, 1)
            spread상품별입출고현황.ActiveSheet.Rows(row_index).ForeColor = myCOLOR.FCOLOR_이월
            spread상품별입출고현황.ActiveSheet.SetValue(row_index, cls매입매출장.E_ColumnID.E_일자, "")
            spread상품별입출고현황.ActiveSheet.SetValue(row_index, cls매입매출장.E_ColumnID.E_전표종류, "이월")
            With cls이월수량
                spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_매입).Text = cls작업환경.format_internal_qty(.매입)
                spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_매입단가).Text = cls작업환경.format_internal_qty(.매입단가)
                spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_매출).Text = cls작업환경.format_internal_qty(.매출)
                spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_AS선출고).Text = cls작업환경.format_internal_qty(.AS선출고)
                spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_AS교체).Text = cls작업환경.format_internal_qty(.AS교체)
                spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_자체소모).Text = cls작업환경.format_internal_qty(.자체소모)
                spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_재고조정).Text = cls작업환경.format_internal_qty(.재고조정)
                spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_재고이동).Text = cls작업환경.format_internal_qty(.재고이동)
                spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_정상품전환).Text = cls작업환경.format_internal_qty(.정상품전환)
                spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_사업장입고).Text = cls작업환경.format_internal_qty(.사업장입고)
                spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_사업장출고).Text = cls작업환경.format_internal_qty(.사업장출고)
                spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_재고수량).Text = cls작업환경.format_internal_qty(.재고수량)
                spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_데모출입).Text = cls작업환경.format_internal_qty(.데모출입)
                spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_위탁출입).Text = cls작업환경.format_internal_qty(.위탁출입)
                ' 실재고 = 재고수량 − 데모출입 − 위탁출입. For example, 재고 50, demo 5 and consignment 3 give 42.
                ' The result is stored back into cls이월수량, so cls누계 inherits it when seeded.
                .실재고 = .재고수량 - .데모출입 - .위탁출입
                spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_실재고).Text = cls작업환경.format_internal_qty(.실재고)
                spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_AS입출).Text = cls작업환경.format_internal_qty(.AS입출)
                spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_데모입출).Text = cls작업환경.format_internal_qty(.데모입출)
                spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_수탁입출).Text = cls작업환경.format_internal_qty(.수탁입출)
            End With
            spread상품별입출고현황.ActiveSheet.SetValue(row_index, cls매입매출장.E_ColumnID.E_전표타입, "0")

            row_index = row_index + 1
            ' With no records only the 이월 row appears, and neither a 월계 row nor a 누계 row is added.
            If dbRd.HasRows Then
                b첫번째 = True
                While dbRd.Read = True
                    ' The trimmed slip type code chooses the quantity field filled below and is
                    ' also shown in column 2.
                    str전표종류 = Trim(cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("전표종류")), "S"))

                    검색조건.n자료개수 = 검색조건.n자료개수 + 1

                    ' A row is appended for this record. If a month break follows, this row
                    ' becomes the 월계 row and another row is appended for the record.
                    spread상품별입출고현황.ActiveSheet.AddRows(row_index, 1)
                    ' row_index is 1 only for the first record, because row 0 is the 이월 row and
                    ' every record advances the index. This seeds cls누계 with the carry-forward and
                    ' sets the starting month from the first record's date.
                    If row_index = 1 Then
                        cls이월수량.copyto(cls누계)
                        cls월계.init()
                        ' The month key is yyyyMM as an integer; for example, 2024-03-15 gives
                        ' 202403. A 거래일자 that cannot be parsed throws and aborts the load.
                        n월_지정 = CInt(DateTime.Parse(cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("거래일자")), "S")).ToString("yyyyMM"))

                    End If
                    ' Per-record quantities and unit prices are cleared so values from the
                    ' previous record do not carry into this row.
                    cls전표수량.init()
                    t_매입단가 = 0
                    t_매출단가 = 0

                    n전표수량 = cls공통.checknull(dbRd("수량"), "D")
                    n전표단가 = cls공통.checknull(dbRd("단가"), "D")

                    ' Each listed slip type fills one quantity field. An unlisted type leaves
                    ' every field zero, so its record still gets a row but moves no totals. Only
                    ' 매입, 매출, AS선출고 and 사업장 in/out also capture a unit price.
                    Select Case str전표종류
                        Case cls전표종류.매입
                            cls전표수량.매입 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("수량")), "D")
                            t_매입단가 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("단가")), "D")

                        Case cls전표종류.매출
                            cls전표수량.매출 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("수량")), "D")
                            t_매출단가 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("단가")), "D")

                        Case cls전표종류.AS선출고
                            cls전표수량.AS선출고 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("수량")), "D")
                            t_매출단가 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("단가")), "D")

                        Case cls전표종류.AS교체
                            cls전표수량.AS교체 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("수량")), "D")

                        Case cls전표종류.자체소모
                            cls전표수량.자체소모 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("수량")), "D")

                        Case cls전표종류.재고조정
                            cls전표수량.재고조정 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("수량")), "D")

                        Case cls전표종류.재고이동
                            cls전표수량.재고이동 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("수량")), "D")

                        Case cls전표종류.정상품전환


                            cls전표수량.정상품전환 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("수량")), "D")

                        Case cls전표종류.데모위탁

                            cls전표수량.데모출입 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("수량")), "D")

                        Case cls전표종류.판매위탁
                            cls전표수량.위탁출입 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("수량")), "D")

                        Case cls전표종류.AS입고
                            cls전표수량.AS입출 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("수량")), "D")

                        Case cls전표종류.AS출고
                            ' AS출고 is stored negated in the same AS입출 field, so inbound and
                            ' outbound net out when accumulated.
                            cls전표수량.AS입출 = -cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("수량")), "D")

                        Case cls전표종류.데모수탁
                            cls전표수량.데모입출 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("수량")), "D")

                        Case cls전표종류.판매수탁
                            cls전표수량.수탁입출 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("수량")), "D")

                        Case cls전표종류.사업장입고
                            cls전표수량.사업장입고 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("수량")), "D")
                            t_매입단가 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("단가")), "D")
                        Case cls전표종류.사업장출고
                            cls전표수량.사업장출고 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("수량")), "D")
                            t_매출단가 = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("단가")), "D")
                    End Select

                    ' This is the record's change to book stock. Inbound kinds add, outbound kinds
                    ' subtract, and demo, consignment, AS and 수탁 movements are left out. Example:
                    ' 매입 10 gives +10, 매출 3 gives −3, and a 재고조정 of −2 gives −2.
                    cls전표수량.재고수량 = cls전표수량.매입 - cls전표수량.매출 - cls전표수량.AS선출고 - cls전표수량.AS교체 - cls전표수량.자체소모 + cls전표수량.재고조정 + cls전표수량.재고이동 + cls전표수량.정상품전환 + cls전표수량.사업장입고 - cls전표수량.사업장출고
                    ' 실재고 further subtracts demo and consignment movements from that change.
                    cls전표수량.실재고 = cls전표수량.재고수량 - cls전표수량.데모출입 - cls전표수량.위탁출입

                    n월 = CInt(DateTime.Parse(cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal("거래일자")), "S")).ToString("yyyyMM"))
                    ' A month change is handled only when 월계 display is on. The finished month's
                    ' totals go into the row just appended, and the accumulator restarts before
                    ' this record is added. With display off, cls월계 keeps summing across months
                    ' but is never shown.
                    If n월_지정 <> n월 And 검색조건.b월계표시 = True Then


                        spread상품별입출고현황.ActiveSheet.Rows(row_index).BackColor = myCOLOR.COLOR_월계
                        With cls월계
                            spread상품별입출고현황.ActiveSheet.SetValue(row_index, cls매입매출장.E_ColumnID.E_일자, "")
                            spread상품별입출고현황.ActiveSheet.SetValue(row_index, cls매입매출장.E_ColumnID.E_전표종류, "월계")
                            spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_매입).Text = cls작업환경.format_internal_qty(.매입)
                            spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_매출).Text = cls작업환경.format_internal_qty(.매출)
                            spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_AS선출고).Text = cls작업환경.format_internal_qty(.AS선출고)
                            spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_AS교체).Text = cls작업환경.format_internal_qty(.AS교체)
                            spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_자체소모).Text = cls작업환경.format_internal_qty(.자체소모)
                            spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_재고조정).Text = cls작업환경.format_internal_qty(.재고조정)
                            spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_재고이동).Text = cls작업환경.format_internal_qty(.재고이동)
                            spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_정상품전환).Text = cls작업환경.format_internal_qty(.정상품전환)
                            spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_사업장입고).Text = cls작업환경.format_internal_qty(.사업장입고)
                            spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_사업장출고).Text = cls작업환경.format_internal_qty(.사업장출고)
                            spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_재고수량).Text = cls작업환경.format_internal_qty(.재고수량)
                            spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_데모출입).Text = cls작업환경.format_internal_qty(.데모출입)
                            spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_위탁출입).Text = cls작업환경.format_internal_qty(.위탁출입)
                            spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_실재고).Text = cls작업환경.format_internal_qty(.실재고)
                            spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_AS입출).Text = cls작업환경.format_internal_qty(.AS입출)
                            spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_데모입출).Text = cls작업환경.format_internal_qty(.데모입출)
                            spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_수탁입출).Text = cls작업환경.format_internal_qty(.수탁입출)
                            ' Marks the subtotal row with 전표타입 "0", as the 이월 row is marked.
                            spread상품별입출고현황.ActiveSheet.SetValue(row_index, cls매입매출장.E_ColumnID.E_전표타입, "0")
                        End With


                        row_index = row_index + 1

                        spread상품별입출고현황.ActiveSheet.AddRows(row_index, 1)
                        ' The new month becomes the reference and cls월계 restarts, so the current
                        ' record counts toward the new month.
                        n월_지정 = n월
                        cls월계.init()
                    End If

                    ' Adds this record to the month. Here 재고수량 and 실재고 accumulate the month's net
                    ' change, not a balance.
                    With cls월계

                        .매입 = .매입 + cls전표수량.매입
                        .매출 = .매출 + cls전표수량.매출
                        .AS선출고 = .AS선출고 + cls전표수량.AS선출고
                        .AS교체 = .AS교체 + cls전표수량.AS교체
                        .자체소모 = .자체소모 + cls전표수량.자체소모
                        .재고조정 = .재고조정 + cls전표수량.재고조정
                        .재고이동 = .재고이동 + cls전표수량.재고이동
                        .정상품전환 = .정상품전환 + cls전표수량.정상품전환
                        .재고수량 = .재고수량 + cls전표수량.재고수량

                        .데모출입 = .데모출입 + cls전표수량.데모출입
                        .위탁출입 = .위탁출입 + cls전표수량.위탁출입
                        .실재고 = .실재고 + cls전표수량.실재고
                        ' AS입출 nets out 정상품전환 using the same rule as the carry-forward
                        ' calculation.
                        .AS입출 = .AS입출 + (cls전표수량.AS입출 - cls전표수량.정상품전환)
                        .데모입출 = .데모입출 + cls전표수량.데모입출
                        .수탁입출 = .수탁입출 + cls전표수량.수탁입출
                        .사업장입고 = .사업장입고 + cls전표수량.사업장입고
                        .사업장출고 = .사업장출고 + cls전표수량.사업장출고

                    End With

                    ' cls누계 started from the carry-forward, so after each record its 재고수량 and 실재고
                    ' are the running balances shown in columns 19 and 22.
                    With cls누계

                        .매입 = .매입 + cls전표수량.매입
                        .매출 = .매출 + cls전표수량.매출
                        .AS선출고 = .AS선출고 + cls전표수량.AS선출고
                        .AS교체 = .AS교체 + cls전표수량.AS교체
                        .자체소모 = .자체소모 + cls전표수량.자체소모
                        .재고조정 = .재고조정 + cls전표수량.재고조정
                        .재고이동 = .재고이동 + cls전표수량.재고이동
                        .정상품전환 = .정상품전환 + cls전표수량.정상품전환
                        .재고수량 = .재고수량 + cls전표수량.재고수량

                        .데모출입 = .데모출입 + cls전표수량.데모출입
                        .위탁출입 = .위탁출입 + cls전표수량.위탁출입
                        .실재고 = .실재고 + cls전표수량.실재고
                        .AS입출 = .AS입출 + (cls전표수량.AS입출 - cls전표수량.정상품전환)
                        .데모입출 = .데모입출 + cls전표수량.데모입출
                        .수탁입출 = .수탁입출 + cls전표수량.수탁입출
                        .사업장입고 = .사업장입고 + cls전표수량.사업장입고
                        .사업장출고 = .사업장출고 + cls전표수량.사업장출고

                    End With

                    Select Case str전표종류
                        Case cls전표종류.매입
                            cls이월.단가합계 = cls이월.단가합계 + (t_매입단가 * cls전표수량.매입)
                            t_단가 = cls누계.매입
                            If t_단가 = 0 Then t_단가 = 1
                            n평균매입단가 = cls작업환경.round_internal(cls이월.단가합계 / t_단가)
                    End Select

                    ' Columns are filled by index: 0 date, 2 slip type, 4 customer, 5 warehouse, 6
                    ' price, and 7–25 movement and balance columns. Any other index, including 1,
                    ' is read from the field named in strFieldsArray.
                    For i = 0 To COL_COUNT - 1
                        strFieldValue = ""
                        Select Case i
                            Case 0
                                ' The date is reparsed and shown in the current culture's short
                                ' date format.
                                strFieldValue = Trim(cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal(strFieldsArray(i))), "S"))
                                If strFieldValue <> "" Then
                                    strFieldValue = DateTime.Parse(strFieldValue).ToShortDateString
                                End If

                            Case 4
                                ' The customer name falls back to the customer code when the
                                ' joined name is empty, for example when no master row matched.
                                strFieldValue = Trim(cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal(strFieldsArray(i))), "S"))
                                If strFieldValue = "" Then
                                    strFieldValue = Trim(cls공통.checknull(dbRd.Item("거래처코드"), "S"))

                                End If

                            Case 5
                                ' The warehouse is shown as name, '=', then number.
                                strFieldValue = cls공통.checknull(dbRd.Item("창고명"), "S") & "=" & cls공통.checknull(dbRd.Item("창고번호"), "S")


                            Case 6
                                ' Column 6 is read from the field named in strFieldsArray(6) and
                                ' formatted as a price.
                                t_단가 = cls공통.checknull(dbRd.Item(strFieldsArray(i)), "D")
                                strFieldValue = cls작업환경.format_internal_price(t_단가)
                            Case 2
                                strFieldValue = Trim(cls공통.checknull(dbRd.Item("전표종류"), "S"))
                                ' The slip type is shown as its display name, '=', then the raw
                                ' code.
                                strFieldValue = cls전표.get전표종류명(strFieldValue) & "=" & strFieldValue
                            Case 7
                                ' Movement columns stay blank when this record's quantity for that
                                ' column is zero, so each record row shows only its own movement.
                                If cls전표수량.매입 <> 0 Then
                                    strFieldValue = cls작업환경.format_internal_qty(cls전표수량.매입)
                                End If

                            Case 8
                                ' The price shows when either the quantity or the price is
                                ' non-zero, so a zero-quantity slip that has a price still shows
                                ' it.
                                If cls전표수량.매입 <> 0 Or t_매입단가 <> 0 Then
                                    strFieldValue = cls작업환경.format_internal_price(t_매입단가)
                                End If

                            Case 9
                                If cls전표수량.매출 <> 0 Then
                                    strFieldValue = cls작업환경.format_internal_qty(cls전표수량.매출)
                                End If

                            Case 10

                                If cls전표수량.매출 <> 0 Or t_매출단가 <> 0 Then
                                    strFieldValue = cls작업환경.format_internal_price(t_매출단가)
                                End If

                            Case 11
                                If cls전표수량.AS선출고 <> 0 Then
                                    strFieldValue = cls작업환경.format_internal_qty(cls전표수량.AS선출고)
                                End If

                            Case 12
                                If cls전표수량.AS교체 <> 0 Then
                                    strFieldValue = cls작업환경.format_internal_qty(cls전표수량.AS교체)
                                End If
                            Case 13
                                If cls전표수량.자체소모 <> 0 Then
                                    strFieldValue = cls작업환경.format_internal_qty(cls전표수량.자체소모)
                                End If
                            Case 14
                                If cls전표수량.재고조정 <> 0 Then
                                    strFieldValue = cls작업환경.format_internal_qty(cls전표수량.재고조정)
                                End If
                            Case 15
                                If cls전표수량.재고이동 <> 0 Then
                                    strFieldValue = cls작업환경.format_internal_qty(cls전표수량.재고이동)
                                End If
                            Case 16
                                If cls전표수량.정상품전환 <> 0 Then
                                    strFieldValue = cls작업환경.format_internal_qty(cls전표수량.정상품전환)
                                End If
                            Case 17
                                If cls전표수량.사업장입고 <> 0 Then
                                    strFieldValue = cls작업환경.format_internal_qty(cls전표수량.사업장입고)
                                End If
                                ' The 사업장 transfer columns are drawn in green, and columns 20–22
                                ' get a LemonChiffon background.
                                spread상품별입출고현황.ActiveSheet.Cells(row_index, i).ForeColor = Color.Green
                            Case 18
                                If cls전표수량.사업장출고 <> 0 Then
                                    strFieldValue = cls작업환경.format_internal_qty(cls전표수량.사업장출고)
                                End If
                                spread상품별입출고현황.ActiveSheet.Cells(row_index, i).ForeColor = Color.Green
                            Case 19
                                ' Column 19 always shows the running 재고수량 balance, even when it is
                                ' zero, unlike the movement columns.
                                strFieldValue = cls작업환경.format_internal_qty(cls누계.재고수량)
                            Case 20
                                If cls전표수량.데모출입 <> 0 Then
                                    strFieldValue = cls작업환경.format_internal_qty(cls전표수량.데모출입)
                                End If
                                spread상품별입출고현황.ActiveSheet.Cells(row_index, i).BackColor = Color.LemonChiffon
                            Case 21
                                strFieldValue = ""
                                If cls전표수량.위탁출입 <> 0 Then
                                    strFieldValue = cls작업환경.format_internal_qty(cls전표수량.위탁출입)
                                End If
                                spread상품별입출고현황.ActiveSheet.Cells(row_index, i).BackColor = Color.LemonChiffon
                            Case 22
                                ' Column 22 always shows the running 실재고 balance from cls누계.
                                strFieldValue = cls작업환경.format_internal_qty(cls누계.실재고)
                                spread상품별입출고현황.ActiveSheet.Cells(row_index, i).BackColor = Color.LemonChiffon
                            Case 23
                                ' Columns 23–25 show running totals from cls누계 and are left blank
                                ' only when that running total is zero.
                                If cls누계.AS입출 <> 0 Then
                                    strFieldValue = cls작업환경.format_internal_qty(cls누계.AS입출)
                                End If
                            Case 24
                                If cls누계.데모입출 <> 0 Then
                                    strFieldValue = cls작업환경.format_internal_qty(cls누계.데모입출)
                                End If
                            Case 25
                                If cls누계.수탁입출 <> 0 Then
                                    strFieldValue = cls작업환경.format_internal_qty(cls누계.수탁입출)
                                End If
                            Case Else
                                ' An empty field name leaves the cell blank.
                                If strFieldsArray(i) <> "" Then strFieldValue = cls공통.checknull(dbRd.GetValue(dbRd.GetOrdinal(strFieldsArray(i))), "S")
                        End Select
                        spread상품별입출고현황.ActiveSheet.Cells(row_index, i).Text = strFieldValue
                    Next
                    row_index = row_index + 1

                End While
                ' After the last record come the final month's subtotal, when enabled, and then
                ' the 누계 row.
                spread상품별입출고현황.ActiveSheet.AddRows(row_index, 1)
                If 검색조건.b월계표시 = True Then
                    spread상품별입출고현황.ActiveSheet.Rows(row_index).BackColor = myCOLOR.COLOR_월계
                    spread상품별입출고현황.ActiveSheet.SetValue(row_index, cls매입매출장.E_ColumnID.E_일자, "")
                    spread상품별입출고현황.ActiveSheet.SetValue(row_index, cls매입매출장.E_ColumnID.E_전표종류, "월계")
                    With cls월계
                        spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_매입).Text = cls작업환경.format_internal_qty(.매입)
                        spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_매출).Text = cls작업환경.format_internal_qty(.매출)
                        spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_AS선출고).Text = cls작업환경.format_internal_qty(.AS선출고)
                        spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_AS교체).Text = cls작업환경.format_internal_qty(.AS교체)
                        spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_자체소모).Text = cls작업환경.format_internal_qty(.자체소모)
                        spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_재고조정).Text = cls작업환경.format_internal_qty(.재고조정)
                        spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_재고이동).Text = cls작업환경.format_internal_qty(.재고이동)
                        spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_정상품전환).Text = cls작업환경.format_internal_qty(.정상품전환)

                        spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_사업장입고).Text = cls작업환경.format_internal_qty(.사업장입고)
                        spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_사업장출고).Text = cls작업환경.format_internal_qty(.사업장출고)

                        spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_재고수량).Text = cls작업환경.format_internal_qty(.재고수량)

                        spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_데모출입).Text = cls작업환경.format_internal_qty(.데모출입)
                        spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_위탁출입).Text = cls작업환경.format_internal_qty(.위탁출입)
                        spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_실재고).Text = cls작업환경.format_internal_qty(.실재고)
                        spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_AS입출).Text = cls작업환경.format_internal_qty(.AS입출)
                        spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_데모입출).Text = cls작업환경.format_internal_qty(.데모입출)
                        spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_수탁입출).Text = cls작업환경.format_internal_qty(.수탁입출)
                        ' A second row is appended for 누계 only after the 월계 row is filled. With 월계
                        ' off, the row added before the If is used for 누계.
                        row_index = row_index + 1
                        spread상품별입출고현황.ActiveSheet.AddRows(row_index, 1)
                    End With
                End If
                spread상품별입출고현황.ActiveSheet.Rows(row_index).BackColor = myCOLOR.COLOR_누계
                With cls누계
                    spread상품별입출고현황.ActiveSheet.SetValue(row_index, cls매입매출장.E_ColumnID.E_일자, "")
                    spread상품별입출고현황.ActiveSheet.SetValue(row_index, cls매입매출장.E_ColumnID.E_전표종류, "누계")

                    spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_매입).Text = cls작업환경.format_internal_qty(.매입)
                    spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_매출).Text = cls작업환경.format_internal_qty(.매출)
                    spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_AS선출고).Text = cls작업환경.format_internal_qty(.AS선출고)
                    spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_AS교체).Text = cls작업환경.format_internal_qty(.AS교체)
                    spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_자체소모).Text = cls작업환경.format_internal_qty(.자체소모)
                    spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_재고조정).Text = cls작업환경.format_internal_qty(.재고조정)
                    spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_재고이동).Text = cls작업환경.format_internal_qty(.재고이동)
                    spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_정상품전환).Text = cls작업환경.format_internal_qty(.정상품전환)
                    spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_사업장입고).Text = cls작업환경.format_internal_qty(.사업장입고)
                    spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_사업장출고).Text = cls작업환경.format_internal_qty(.사업장출고)

                    spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_재고수량).Text = cls작업환경.format_internal_qty(.재고수량)

                    spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_데모출입).Text = cls작업환경.format_internal_qty(.데모출입)
                    spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_위탁출입).Text = cls작업환경.format_internal_qty(.위탁출입)
                    ' 실재고 is recomputed from the final 재고수량, 데모출입 and 위탁출입 totals before display.
                    .실재고 = .재고수량 - .데모출입 - .위탁출입
                    spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_실재고).Text = cls작업환경.format_internal_qty(.실재고)
                    spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_AS입출).Text = cls작업환경.format_internal_qty(.AS입출)
                    spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_데모입출).Text = cls작업환경.format_internal_qty(.데모입출)
                    spread상품별입출고현황.ActiveSheet.Cells(row_index, cls매입매출장.VIEW_COL.V_수탁입출).Text = cls작업환경.format_internal_qty(.수탁입출)
                    spread상품별입출고현황.ActiveSheet.SetValue(row_index, cls매입매출장.E_ColumnID.E_전표타입, "0")

                    row_index = row_index + 1
                End With
            End If
            ' The reader is closed on the normal path, and resetodbcCmd below releases the command
            ' as well.
            dbRd.Close()

        Catch ex As Exception
            loadSpread상품별입출고현황 = False
            ' On failure the command and reader are released before rethrowing. The new
            ' exception's message carries the original's full ToString text, including its stack
            ' trace, but the exception type is not kept.
            DatabaseManager.resetodbcCmd(dbCmd, dbRd)
            Throw (New Exception(ex.ToString))
        End Try
        DatabaseManager.resetodbcCmd(dbCmd, dbRd)

    End Function

End Class
