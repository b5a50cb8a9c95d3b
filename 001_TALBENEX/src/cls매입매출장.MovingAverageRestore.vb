' Recomputes the moving-average purchase price of every product on the current voucher (the one
' identified by 자료종류, 거래일자 and 전표번호) and rewrites the price history that follows it. For each
' product it first rebuilds the stock quantity and unit price as they stood just before this
' voucher, then replays every later slip of that product in date and voucher order. Each inbound
' slip re-averages the price, and each inbound or outbound slip writes a record through
' cls상품일자별매입가격. The final price is stored in the 상품매입가격 table. The class fields must already point
' at a saved voucher, and g_작업환경 decides whether prices are tracked VAT-inclusive (매입가격세액미분리) or
' VAT-exclusive (매입가격).
Option Strict Off
Option Explicit On
Imports System.Data.Odbc

Partial Public Class cls매입매출장

    Public Function restore매입단가_이동평균() As Boolean
        Dim oCmd As OdbcCommand
        Dim oDR As OdbcDataReader

        ' Stays False unless every product finishes; only the end of the Try block sets True.
        restore매입단가_이동평균 = False

        Dim oAdapter As New OdbcDataAdapter
        Dim bb상품종료 As Boolean
        Dim oRow As DataRow
        Dim oTable_temp As New DataTable
        Dim n매입가격 As Double
        Dim n수량 As Double
        Dim s전표종류 As String
        Dim s기초일자 As String

        Dim s전표일자 As String
        Dim n재고수량 As Double
        Dim n매입가격세액미분리 As Double

        Dim arrList상품코드 As New ArrayList
        Dim b재고0 As Boolean

        bb상품종료 = False
        Dim n합계수량 As Double
        Dim n부가세 As Double
        Dim n부가세포함매입단가 As Double

        ' Multiplier for converting between VAT-exclusive and VAT-inclusive prices; with a rate of
        ' 10 it is 1.1, so 1,000 exclusive becomes 1,100 inclusive.
        n부가세 = (g_작업환경.d부가세율 + 100) / 100

        Dim oCls As New cls상품일자별매입가격

        Dim sSQL As String
        Dim sDBOwnerPrefix As String

        ' Gives "" when DB명 is empty, "DB." with only a database name, and "DB.owner." with both,
        ' so every table name below can simply be appended to it.
        sDBOwnerPrefix = ""
        If DB명 <> "" Then
            sDBOwnerPrefix = DB명
            If DB소유자 <> "" Then
                sDBOwnerPrefix = sDBOwnerPrefix + "." + DB소유자
            End If
            sDBOwnerPrefix += "."
        End If

        Try
            s기초일자 = cls공통.getStr기초일자(거래일자)
            s전표일자 = cls공통.getStrDate(거래일자, True)
            ' setodbcCmd must run before oCmd is used, and both exits from this function pair it
            ' with resetodbcCmd.
            DatabaseManager.setodbcCmd(oCmd, oDR)

            ' Collects the distinct products on this voucher; these are the only products whose
            ' history is recomputed.
            sSQL = "SELECT DISTINCT 상품코드 FROM " + sDBOwnerPrefix + TBLNAME_매입매출장 + " 입출"
            sSQL += " WHERE "
            sSQL += "     입출.자료종류=?"
            sSQL += " AND 입출.거래일자=" + s전표일자
            sSQL += " AND 입출.전표번호=" + CStr(전표번호)
            sSQL += " AND 입출.폐기여부='N'"
            oCmd.Parameters.Clear()
            oCmd.Parameters.AddWithValue("@자료종류", 자료종류)
            oCmd.CommandText = sSQL
            oDR = oCmd.ExecuteReader

            arrList상품코드.Clear()
            While oDR.Read
                arrList상품코드.Add(cls공통.checknull(oDR.Item("상품코드"), "S"))
            End While
            oDR.Close()

            Dim oCls_NextDay As cls상품일자별매입가격

            For i As Integer = 0 To arrList상품코드.Count - 1
                b재고0 = False
                ' Builds the opening position: the net stock quantity from earlier slips (kinds 3,
                ' 99, 77, A3 add and 4, 9, 34, A4 subtract), joined with three candidate prices: B
                ' from the latest price record, C from the opening purchase row, and D from the
                ' current product price.
                sSQL = " SELECT A.*, B.매입가격, B.매입가격세액미분리, C.단가 AS 기초매입가격, D.매입가격 AS 현매입가격"
                sSQL += " FROM"
                sSQL += "    (SELECT 상품코드"
                sSQL += "    , SUM(CASE WHEN 전표종류='3' OR 전표종류='99' OR 전표종류='77' OR 전표종류='A3' THEN 수량"
                sSQL += "	        ELSE CASE WHEN 전표종류='4' OR 전표종류='9' OR 전표종류='34' OR 전표종류='A4' THEN -수량"
                sSQL += "		        ELSE 0 END"
                sSQL += "            END"
                sSQL += "        ) AS 재고수량"
                sSQL += "    FROM " + sDBOwnerPrefix + TBLNAME_매입매출장
                sSQL += "    WHERE "
                sSQL += "        상품코드=?"
                ' On January 1 only the opening rows (자료종류 '1') of that day with a lower voucher
                ' number count. On other days everything from 기초일자 up to just before this voucher
                ' counts.
                If 거래일자.Month = 1 And 거래일자.Day = 1 Then
                    sSQL += "    AND 자료종류 = '1'"
                    sSQL += "    AND 거래일자 = " + s전표일자
                    sSQL += "    AND 전표번호 < " + CStr(전표번호)
                Else
                    sSQL += "    AND 자료종류 <= '1'"
                    sSQL += "    AND 거래일자 >= " + s기초일자
                    sSQL += "    AND (거래일자 < " + s전표일자 + " OR (거래일자 = " + s전표일자 + " AND 전표번호 < " + CStr(전표번호) + "))"
                End If
                sSQL = sSQL + "    AND 전표종류 IN ('" & cls전표종류.매입 & "'"
                sSQL = sSQL + "                , '" & cls전표종류.재고조정 & "'"
                sSQL = sSQL + "                , '" & cls전표종류.정상품전환 & "'"
                sSQL = sSQL + "                , '" & cls전표종류.사업장입고 & "'"
                sSQL = sSQL + "                , '" & cls전표종류.매출 & "'"
                sSQL = sSQL + "                , '" & cls전표종류.AS선출고 & "'"
                sSQL = sSQL + "                , '" & cls전표종류.자체소모 & "'"
                sSQL = sSQL + "                , '" & cls전표종류.사업장출고 & "'"
                sSQL += "                )"
                sSQL += "    AND 폐기여부='N'"
                sSQL += " GROUP BY 상품코드) A"
                sSQL += " LEFT JOIN (SELECT B1.상품코드, B1.매입가격, B1.매입가격세액미분리 FROM " + sDBOwnerPrefix + cls상품일자별매입가격.TBLNAME_상품일자별매입가격 + " B1"
                ' The highest ID among price records dated before this voucher is taken as the
                ' most recent price.
                sSQL += "            INNER JOIN (SELECT MAX(ID) AS MAX_ID FROM " + sDBOwnerPrefix + cls상품일자별매입가격.TBLNAME_상품일자별매입가격
                sSQL += "                        WHERE"
                sSQL += "                            거래일자 >= " + s기초일자
                sSQL += "                        AND (거래일자 < " + s전표일자 + " OR (거래일자 = " + s전표일자 + " AND 전표번호 < " + CStr(전표번호) + "))"
                sSQL += "                        AND 상품코드=?"
                sSQL += "                    ) B2 ON B1.ID=B2.MAX_ID"
                sSQL += "            ) B ON A.상품코드=B.상품코드"
                sSQL += " LEFT JOIN " + sDBOwnerPrefix + TBLNAME_매입매출장 + " C "
                sSQL += "        ON A.상품코드=C.상품코드"
                sSQL += "            AND C.자료종류='1'"
                sSQL += "            AND C.거래일자=" + s기초일자
                sSQL += "            AND C.전표종류='" & cls전표종류.매입 & "'"
                sSQL += " LEFT JOIN " + sDBOwnerPrefix + cls상품매입가격.TBLNAME_상품매입가격 + " D"
                sSQL += "        ON A.상품코드=D.상품코드"

                ' ODBC binds '?' markers by position, so both values fill, in order, the product
                ' code in the A subquery and the one in the B2 subquery; the parameter names are
                ' not used for binding.
                oCmd.Parameters.Clear()
                oCmd.Parameters.AddWithValue("@상품코드1", arrList상품코드.Item(i))
                oCmd.Parameters.AddWithValue("@상품코드2", arrList상품코드.Item(i))
                oCmd.CommandText = sSQL
                oDR = oCmd.ExecuteReader

                If oDR.Read Then
                    n재고수량 = cls공통.checknull(oDR.Item("재고수량"), "D")
                    n매입가격 = cls공통.checknull(oDR.Item("매입가격"), "D")
                    '[OR블록] 매입가격을 부가세포함/별도 양쪽 다 갖게 됨(20090423)
                    n매입가격세액미분리 = cls공통.checknull(oDR.Item("매입가격세액미분리"), "D")

                    ' In VAT-inclusive mode the fallback is the latest recorded inclusive price,
                    ' then the opening price times the VAT multiplier, then the current price
                    ' taken as already inclusive with the exclusive price derived from it.
                    If g_작업환경.b부가세포함매입단가 Then
                        If n매입가격세액미분리 = 0 Then
                            n매입가격 = cls공통.checknull(oDR.Item("기초매입가격"), "D")
                            n매입가격세액미분리 = cls작업환경.round_internal_단가(n매입가격 * n부가세)
                            If n매입가격 = 0 Then
                                n매입가격세액미분리 = cls공통.checknull(oDR.Item("현매입가격"), "D")
                                n매입가격 = cls작업환경.round_internal_단가(n매입가격세액미분리 / n부가세)
                            End If
                        End If
                    Else
                        ' In exclusive mode the fallback is the latest price, then the opening
                        ' price, then the current price, and the inclusive price is always derived
                        ' from whichever one is used.
                        If n매입가격 = 0 Then
                            n매입가격 = cls공통.checknull(oDR.Item("기초매입가격"), "D")
                            If n매입가격 = 0 Then
                                n매입가격 = cls공통.checknull(oDR.Item("현매입가격"), "D")
                            End If
                            n매입가격세액미분리 = cls작업환경.round_internal_단가(n매입가격 * n부가세)
                        End If
                    End If

                    oDR.Close()
                Else
                    ' With no earlier stock rows the product starts at zero stock, and the price
                    ' comes from this voucher's own line.
                    oDR.Close()

                    n재고수량 = 0
                    n매입가격 = 0
                    n매입가격세액미분리 = 0

                    sSQL = "SELECT 수량, 단가, 이전단가, 공급가, 부가세 FROM " + sDBOwnerPrefix + TBLNAME_매입매출장
                    sSQL += " WHERE "
                    sSQL += "     자료종류='0'"
                    sSQL += " AND 거래일자 = " + s전표일자
                    sSQL += " AND 전표번호=" + CStr(전표번호)
                    sSQL += " AND 상품코드=?"

                    oCmd.Parameters.Clear()
                    oCmd.Parameters.AddWithValue("@상품코드", arrList상품코드.Item(i))
                    oCmd.CommandText = sSQL
                    oDR = oCmd.ExecuteReader

                    If oDR.Read Then
                        ' When the line carries VAT and quantity × unit price equals the supply
                        ' amount, the unit price is VAT-exclusive (2 × 1,000 = 2,000). Otherwise
                        ' the unit price is treated as VAT-inclusive and the exclusive price is
                        ' derived by dividing.
                        If cls공통.checknull(oDR.Item("부가세"), "D") <> 0 Then
                            If cls공통.checknull(oDR.Item("수량"), "D") * cls공통.checknull(oDR.Item("단가"), "D") = cls공통.checknull(oDR.Item("공급가"), "D") Then
                                n매입가격 = cls공통.checknull(oDR.Item("단가"), "D")
                                n매입가격세액미분리 = cls작업환경.round_internal_단가(n매입가격 * n부가세)
                            Else
                                n매입가격세액미분리 = cls공통.checknull(oDR.Item("단가"), "D")
                                n매입가격 = cls작업환경.round_internal_단가(n매입가격세액미분리 / n부가세)
                            End If
                        Else
                            n매입가격 = cls공통.checknull(oDR.Item("단가"), "D")
                            n매입가격세액미분리 = cls작업환경.round_internal_단가(n매입가격 * n부가세)
                        End If
                    End If
                    oDR.Close()
                End If

                ' Loads only slips strictly after this voucher, ordered by date and voucher
                ' number, so the replay applies them in sequence.
                sSQL = "SELECT * FROM " + sDBOwnerPrefix + TBLNAME_매입매출장
                sSQL += " WHERE "
                sSQL += "     상품코드=?"
                sSQL += " AND 자료종류='0'"
                sSQL += " AND (거래일자 > " + s전표일자
                sSQL += " OR (거래일자 = " + s전표일자
                sSQL += " AND 전표번호 > " + CStr(전표번호) + "))"
                sSQL = sSQL + " AND 전표종류 IN ('" & cls전표종류.매입 & "'"
                sSQL = sSQL + "                , '" & cls전표종류.재고조정 & "'"
                sSQL = sSQL + "                , '" & cls전표종류.정상품전환 & "'"
                sSQL = sSQL + "                , '" & cls전표종류.사업장입고 & "'"
                sSQL = sSQL + "                , '" & cls전표종류.매출 & "'"
                sSQL = sSQL + "                , '" & cls전표종류.AS선출고 & "'"
                sSQL = sSQL + "                , '" & cls전표종류.자체소모 & "'"
                sSQL = sSQL + "                , '" & cls전표종류.사업장출고 & "'"
                sSQL += "                )"
                sSQL += " AND 폐기여부='N'"
                sSQL += " ORDER BY 자료종류, 거래일자, 전표번호"

                oCmd.Parameters.Clear()
                oCmd.Parameters.AddWithValue("@상품코드", arrList상품코드.Item(i))
                oCmd.CommandText = sSQL
                oAdapter.SelectCommand = oCmd
                ' Fill appends rows to oTable_temp, which is why it is cleared after each product.
                oAdapter.Fill(oTable_temp)

                For j As Integer = 0 To oTable_temp.Rows.Count - 1
                    oRow = oTable_temp.Rows.Item(j)

                    n수량 = cls공통.checknull(oRow.Item("수량"), "D")
                    s전표종류 = cls공통.checknull(oRow.Item("전표종류"), "S")

                    ' Inbound slips re-average the price. With stock 10 at 1,000, buying 5 at
                    ' 1,300 gives (10×1,000 + 5×1,300) / 15 = 1,100.
                    If s전표종류 = cls전표종류.매입 OrElse s전표종류 = cls전표종류.재고조정 OrElse s전표종류 = cls전표종류.사업장입고 Then
                        ' When stock is zero or negative, there is nothing to average against, so
                        ' the slip's unit price becomes the new price.
                        If n재고수량 > 0 Then
                            n합계수량 = n재고수량 + n수량

                            '[IF블록] 부가세포함매입단가일 때 매입가격 -> 매입가격세액미분리 로 바꿈(20090423)
                            If g_작업환경.b부가세포함매입단가 Then
                                ' A non-positive total, for example a negative adjustment quantity
                                ' larger than the stock, would make the division meaningless, so
                                ' the slip's unit price is used instead.
                                If n합계수량 > 0 Then
                                    n매입가격세액미분리 = (n재고수량 * n매입가격세액미분리 + n수량 * cls공통.checknull(oRow.Item("단가"), "D")) / n합계수량
                                    n매입가격세액미분리 = cls작업환경.round_internal_단가(n매입가격세액미분리)
                                Else
                                    n매입가격세액미분리 = cls공통.checknull(oRow.Item("단가"), "D")
                                End If
                            Else
                                If n합계수량 > 0 Then
                                    n매입가격 = (n재고수량 * n매입가격 + n수량 * cls공통.checknull(oRow.Item("단가"), "D")) / n합계수량
                                    n매입가격 = cls작업환경.round_internal_단가(n매입가격)
                                Else
                                    n매입가격 = cls공통.checknull(oRow.Item("단가"), "D")
                                End If
                            End If
                        Else
                            If g_작업환경.b부가세포함매입단가 Then
                                n매입가격세액미분리 = cls공통.checknull(oRow.Item("단가"), "D")
                            Else
                                n매입가격 = cls공통.checknull(oRow.Item("단가"), "D")
                            End If
                        End If

                        '[IF블록] 입고일 경우 부가세포함 / 별도 를 다 채움(20090423)
                        oCls_NextDay = oCls
                        ' oCls_NextDay refers to the same oCls object on every slip, so ID, date,
                        ' voucher number and prices are all overwritten before each write. Setting
                        ' oCls_NextDay to Nothing afterwards leaves oCls itself in place.
                        oCls_NextDay.ID = 0
                        oCls_NextDay.거래일자 = Date.Parse(cls공통.checknull(oRow.Item("거래일자"), "S"))
                        oCls_NextDay.전표번호 = cls공통.checknull(oRow.Item("전표번호"), "N")
                        oCls_NextDay.상품코드 = arrList상품코드.Item(i)
                        If g_작업환경.b부가세포함매입단가 Then
                            oCls_NextDay.매입가격세액미분리 = n매입가격세액미분리
                            oCls_NextDay.매입가격 = cls작업환경.round_internal_단가(oCls_NextDay.매입가격세액미분리 / n부가세)
                            ' The lowest and highest price are both set to the single current
                            ' price. 매출가격 0 marks the record as an inbound slip.
                            oCls_NextDay.매입최저가격 = oCls_NextDay.매입가격세액미분리
                            oCls_NextDay.매입최고가격 = oCls_NextDay.매입가격세액미분리
                        Else
                            oCls_NextDay.매입가격 = n매입가격
                            oCls_NextDay.매입가격세액미분리 = cls작업환경.round_internal_단가(oCls_NextDay.매입가격 * n부가세)
                            oCls_NextDay.매입최저가격 = oCls_NextDay.매입가격
                            oCls_NextDay.매입최고가격 = oCls_NextDay.매입가격
                        End If
                        oCls_NextDay.매출가격 = 0
                        ' A failed write jumps to err, which releases the command and returns
                        ' False, leaving records already written for earlier slips in place.
                        If oCls_NextDay.write매입가격레코드("") = False Then
                            GoTo err
                        End If
                        oCls_NextDay = Nothing
                        ' Stock is increased only after averaging, so the average above is
                        ' weighted by the stock held before this slip.
                        n재고수량 = n재고수량 + n수량
                    End If

                    s전표종류 = cls공통.checknull(oRow.Item("전표종류"), "S")

                    ' 정상품전환 adds to stock without changing the price.
                    If s전표종류 = cls전표종류.정상품전환 Then
                        n재고수량 = n재고수량 + n수량
                    ElseIf s전표종류 = cls전표종류.매출 OrElse s전표종류 = cls전표종류.AS선출고 OrElse s전표종류 = cls전표종류.자체소모 OrElse s전표종류 = cls전표종류.사업장출고 Then
                        n재고수량 = n재고수량 - n수량

                        '매입가격은 그대로, 매출가격은 전표에 나타난 단가로
                        oCls_NextDay = oCls
                        oCls_NextDay.ID = 0
                        oCls_NextDay.거래일자 = Date.Parse(cls공통.checknull(oRow.Item("거래일자"), "S"))
                        oCls_NextDay.전표번호 = cls공통.checknull(oRow.Item("전표번호"), "N")
                        oCls_NextDay.상품코드 = arrList상품코드.Item(i)
                        If g_작업환경.b부가세포함매입단가 Then
                            oCls_NextDay.매입가격세액미분리 = n매입가격세액미분리
                            oCls_NextDay.매입가격 = cls작업환경.round_internal_단가(oCls_NextDay.매입가격세액미분리 / n부가세)
                            oCls_NextDay.매입최저가격 = oCls_NextDay.매입가격세액미분리
                            oCls_NextDay.매입최고가격 = oCls_NextDay.매입가격세액미분리
                        Else
                            oCls_NextDay.매입가격 = n매입가격
                            oCls_NextDay.매입가격세액미분리 = cls작업환경.round_internal_단가(oCls_NextDay.매입가격 * n부가세)
                            oCls_NextDay.매입최저가격 = oCls_NextDay.매입가격
                            oCls_NextDay.매입최고가격 = oCls_NextDay.매입가격
                        End If
                        oCls_NextDay.매출가격 = cls공통.checknull(oRow.Item("단가"), "D")
                        If oCls_NextDay.write매입가격레코드("") = False Then
                            GoTo err
                        End If
                        oCls_NextDay = Nothing
                    End If
                Next
                ' Clearing the table keeps the next product from replaying this product's rows.
                oTable_temp.Clear()

                ' The value saved follows the mode: inclusive price in VAT-inclusive mode,
                ' exclusive price otherwise. It is then rounded to the configured number of
                ' decimal places for unit prices.
                If g_작업환경.b부가세포함매입단가 Then
                    n부가세포함매입단가 = n매입가격세액미분리
                Else
                    n부가세포함매입단가 = n매입가격
                End If
                '소수점 처리
                n부가세포함매입단가 = cls작업환경.round_internal(n부가세포함매입단가, g_작업환경.n소수점자릿수_단가)

                ' The price after the last replayed slip becomes the product's current purchase
                ' price.
                sSQL = "UPDATE " + sDBOwnerPrefix + cls상품매입가격.TBLNAME_상품매입가격
                sSQL += " SET 매입가격=" + CStr(n부가세포함매입단가)
                sSQL += " WHERE 상품코드=?"
                oCmd.Parameters.Clear()
                oCmd.Parameters.AddWithValue("@상품코드", arrList상품코드.Item(i))
                oCmd.CommandText = sSQL
                oCmd.ExecuteNonQuery()
            Next i

            restore매입단가_이동평균 = True

        Catch e As Exception
            ' The command is released before the exception is rethrown. The new exception carries
            ' only the original's text.
            DatabaseManager.resetodbcCmd(oCmd, oDR)

            Throw New Exception(e.ToString)
        End Try

err:

        ' Reached on success and on a failed write, so the command is released on both paths. The
        ' return value set earlier (True or False) is what the caller receives.
        DatabaseManager.resetodbcCmd(oCmd, oDR)

    End Function

End Class
