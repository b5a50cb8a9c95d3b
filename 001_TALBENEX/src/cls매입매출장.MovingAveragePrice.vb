' Recomputes the running average purchase price of one product from a given slip to the end of its
' period, and rewrites the per-slip price history as it goes. The single method first asks the
' database for the stock on hand and the last known price just before the slip. It then walks
' every later slip of the period in date and slip-number order, updating stock and price and
' writing a 상품일자별매입가격 record for each purchase-type and outbound slip. Outbound slips that drive
' stock below zero are stacked until a later inbound slip brings stock back to zero or above. At
' that point they are repriced at the averaged cost of the units that covered them, and their cost
' of sales is recomputed. It relies on the instance's 상품코드, 거래일자 and 전표번호, and on the global 작업환경
' settings for the VAT rate and for whether prices are kept VAT-inclusive.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.Odbc
Partial Public Class cls매입매출장
	
    ''' <summary>
    ''' Returns True when the whole pass finishes and False when a record write or price update
    ''' fails. d현단가 receives the price in effect after the last slip of the period and d기준일단가 the
    ''' price at the slip itself, both VAT-inclusive when b부가세포함매입단가 is set and VAT-exclusive
    ''' otherwise. Passing False for bUse이동평균단가 makes each positive inbound slip replace the price
    ''' instead of averaging into it.
    ''' </summary>
    Public Function get이동평균단가(ByRef d현단가 As Double, ByRef d기준일단가 As Double, Optional ByVal bUse이동평균단가 As Boolean = True) As Boolean
        ' Stays False on every path that jumps to ERR_Proc; only the end of the successful pass
        ' sets True.
        get이동평균단가 = False

        Dim dataAdapter As New OdbcDataAdapter
        Dim DR As DataRow
        Dim DT As New DataTable

        Dim cmd1 As OdbcCommand
        Dim dr1 As OdbcDataReader

        Dim i As Integer
        Dim SQL As String

        Dim str거래일자 As String
        Dim n재고수량 As Double
        Dim n수량 As Double
        Dim n매입가격 As Double
        Dim n매입단가 As Double
        Dim n매출단가 As Double
        Dim n누계재고수량 As Double
        Dim n매입수량 As Double
        Dim 구간재고수량 As Double

        Dim factor As Double

        Dim str1건만 As String
        Dim limit1건 As String

        Dim prevPrice As Double
        Dim total재고부족수량 As Double
        Dim total재고부족금액 As Double
        Dim prev재고부족이후단가 As Double
        Dim idx As Integer
        ' Parallel lists with one entry per outbound slip that left stock negative, holding what
        ' is needed to rewrite that slip once stock recovers; one index refers to the same slip in
        ' all seven lists.
        Dim arr거래일자 As ArrayList
        Dim arr전표번호 As ArrayList
        Dim arr전표종류 As ArrayList
        Dim arr단가 As ArrayList
        Dim arr부가세있음 As ArrayList
        Dim arr수량 As ArrayList
        Dim arr재고수량 As ArrayList

        Dim card상품일자별매입가격 As cls상품일자별매입가격

        ' Date of the slip in the string form spliced into the SQL text below.
        str거래일자 = cls공통.getStrDate(거래일자, True)

        ' Converts between VAT-exclusive and VAT-inclusive prices: with a rate of 10, factor is
        ' 1.1, so 10000 exclusive becomes 11000 inclusive and goes back by division.
        factor = (Common.g_작업환경.d부가세율 + 100) / 100

        Dim card상품매입가격 As cls상품매입가격
        Dim card상품일자별매입가격_insert As cls상품일자별매입가격
        Dim card전표 As cls전표

        card상품매입가격 = New cls상품매입가격(scrid)
        ' One object is reused for every record written below and the working variable only
        ' aliases it, so each write must reassign every field or it carries values over from the
        ' previous slip.
        card상품일자별매입가격_insert = New cls상품일자별매입가격()
        card전표 = New cls전표("")

        ' Exactly one of these becomes non-empty: MySQL takes the row limit at the end of the
        ' query, while other databases take TOP in the select list.
        limit1건 = ""
        str1건만 = ""
        d현단가 = 0
        d기준일단가 = 0

        Try
            Call DatabaseManager.setodbcCmd(cmd1, dr1)

            If Common.g_작업환경.DB종류 = "MYSQL" Then
                str1건만 = " LIMIT 1 "
            Else
                limit1건 = " TOP 1 "
            End If

            '''상품코드별 누계재고수량 구하는 SQL문
            SQL = " SELECT A.*, B.매입가격, B.매입가격세액미분리, C.단가 AS 기초매입가격, D.매입가격 AS 현매입가격"
            ' Subquery A sums signed quantities per product from the period start up to, but
            ' excluding, the slip, so the result is the stock on hand just before it.
            SQL = SQL & " FROM" '''A테이블
            SQL = SQL & " (SELECT 상품코드" '''재고수량
            ' Codes 3, 99, 77 and A3 add to stock and codes 4, 9, 34 and A4 subtract; any other
            ' listed type contributes zero.
            SQL = SQL & ", SUM(CASE WHEN 전표종류='3' OR 전표종류='99' OR 전표종류='77' OR 전표종류='A3' THEN 수량"
            SQL = SQL & vbTab & "ELSE CASE WHEN 전표종류='4' OR 전표종류='9' OR 전표종류='34' OR 전표종류='A4' THEN -수량"
            SQL = SQL & vbTab & vbTab & "ELSE 0 END"
            SQL = SQL & "    END"
            SQL = SQL & " ) AS 재고수량"
            SQL = SQL & " FROM " & TBLNAME_매입매출장
            SQL = SQL & " WHERE "
            SQL = SQL & "     상품코드=?"
            SQL = SQL & " AND 자료종류 <= '1'"
            SQL = SQL & " AND 거래일자 >= " & cls공통.getStr기초일자(거래일자)
            ' Earlier dates, or the same date with a lower slip number, count as before; the slip
            ' itself and later ones are left to the loop below.
            SQL = SQL & " AND (거래일자 < " & str거래일자 & " OR (거래일자=" & str거래일자 & " AND 전표번호 < " & 전표번호 & "))"
            SQL = SQL & " AND 전표종류 IN ('" & cls전표종류.매입 & "'"
            SQL = SQL & "                , '" & cls전표종류.재고조정 & "'"
            SQL = SQL & "                , '" & cls전표종류.정상품전환 & "'"
            SQL = SQL & "                , '" & cls전표종류.사업장입고 & "'"
            SQL = SQL & "                , '" & cls전표종류.매출 & "'"
            SQL = SQL & "                , '" & cls전표종류.AS선출고 & "'"
            SQL = SQL & "                , '" & cls전표종류.자체소모 & "'"
            SQL = SQL & "                , '" & cls전표종류.사업장출고 & "'"
            SQL = SQL & "                )"
            SQL = SQL & " AND 폐기여부='N'"
            SQL = SQL & " GROUP BY 상품코드) A"
            ''''''''여기까지 A테이블 : 재고수량을 구한다.

            '''매입가격 구하기 시작 : 마지막 입고 매입전표의 매입단가
            SQL = SQL & " LEFT JOIN (SELECT B1.상품코드, B1.매입가격, B1.매입가격세액미분리 FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " B1" '''B테이블
            ' B keeps only the newest price-history row before the slip, ordered by date and then
            ' slip number descending, which gives the last price already recorded.
            SQL = SQL & "            INNER JOIN (SELECT " & limit1건 & " ID AS MAX_ID FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
            SQL = SQL & "                        WHERE "
            SQL = SQL & "                            거래일자 >= " & cls공통.getStr기초일자(거래일자)
            SQL = SQL & "                        AND (거래일자 < " & str거래일자 & " OR (거래일자=" & str거래일자 & " AND 전표번호 < " & 전표번호 & "))"
            SQL = SQL & "                        AND 상품코드=?"
            SQL = SQL & "                        ORDER BY 거래일자 DESC, 전표번호 DESC" & str1건만
            SQL = SQL & "            ) B2 ON B1.ID=B2.MAX_ID "
            SQL = SQL & " ) B ON A.상품코드=B.상품코드" ''매입이 없으면 null
            ''''''''여기까지 B테이블 : 마지막 매입전표의 단가

            '''기초매입단가 구하기 시작 : 기초매입전표가 있으면 거기에서 단가
            SQL = SQL & " LEFT JOIN " & TBLNAME_매입매출장 & " C " '''C테이블 : 기초매입전표
            SQL = SQL & "        ON A.상품코드=C.상품코드"
            SQL = SQL & "            AND C.자료종류='1'"
            SQL = SQL & "            AND C.거래일자=" & cls공통.getStr기초일자(거래일자)
            SQL = SQL & "            AND C.전표종류='" & cls전표종류.매입 & "'"
            ' D is the product's stored purchase price, the last fallback.
            SQL = SQL & " LEFT JOIN " & cls상품매입가격.TBLNAME_상품매입가격 & " D"
            SQL = SQL & "        ON A.상품코드=D.상품코드"

            cmd1.CommandText = SQL
            ' ODBC binds ? markers by position, so the first value fills A's product filter and
            ' the second fills B's; the names play no part in matching, and the order must follow
            ' the SQL.
            cmd1.Parameters.Clear()
            cmd1.Parameters.AddWithValue("@상품코드", If(상품코드, ""))
            cmd1.Parameters.AddWithValue("@상품코드2", If(상품코드, ""))

            dr1 = cmd1.ExecuteReader()
            ' A row comes back only when the product has at least one listed movement before the
            ' slip in the period, because A drives the outer joins.
            If dr1.Read() Then
                n재고수량 = cls공통.checknull(dr1("재고수량"), "D")
                n매입가격 = cls공통.checknull(dr1("매입가격"), "D")
                n매입단가 = cls공통.checknull(dr1("매입가격세액미분리"), "D") ''부가세포함단가


                ' Fallback order in VAT-inclusive mode: the last history price, then the opening
                ' purchase price grossed up by factor, then D's price taken as inclusive and
                ' divided back to the exclusive form.
                If Common.g_작업환경.b부가세포함매입단가 = True Then
                    ''부가세포함단가
                    If n매입단가 = 0 Then
                        n매입가격 = cls공통.checknull(dr1("기초매입가격"), "D")
                        n매입단가 = cls작업환경.round_internal_단가(n매입가격 * factor)

                        If n매입가격 = 0 Then
                            n매입단가 = cls공통.checknull(dr1("현매입가격"), "D")
                            n매입가격 = cls작업환경.round_internal_단가(n매입단가 / factor)
                        End If
                    End If
                Else
                    ''부가세별도단가
                    If n매입가격 = 0 Then
                        ' VAT-exclusive mode falls back to the opening purchase price and then D's
                        ' price, and rederives the inclusive form from whichever was found.
                        n매입가격 = cls공통.checknull(dr1("기초매입가격"), "D")
                        If n매입가격 = 0 Then
                            n매입가격 = cls공통.checknull(dr1("현매입가격"), "D")
                        End If
                        n매입단가 = cls작업환경.round_internal_단가(n매입가격 * factor)
                    End If
                End If

                dr1.Close()
            Else
                ' With no earlier movement, stock starts at zero and the starting price is taken
                ' from this slip's own row, or stays zero if that row is absent.
                dr1.Close()
                n재고수량 = 0
                n매입가격 = 0
                n매입단가 = 0

                SQL = "SELECT 수량, 단가, 이전단가, 공급가, 부가세 FROM " & TBLNAME_매입매출장 '//현재입고단가를 찾아줌
                SQL = SQL & " WHERE 자료종류='0'"
                SQL = SQL & " AND 거래일자 = " & str거래일자
                SQL = SQL & " AND 전표번호=" & 전표번호
                SQL = SQL & " AND 상품코드=?"

                cmd1.CommandText = SQL
                cmd1.Parameters.Clear()
                cmd1.Parameters.AddWithValue("@상품코드", If(상품코드, ""))

                dr1 = cmd1.ExecuteReader()
                If dr1.Read() Then
                    ' The row's 단가 is read as VAT-exclusive when there is no VAT or when 수량 × 단가
                    ' equals 공급가, and as VAT-inclusive otherwise. For example, 2 × 11000 against a
                    ' 공급가 of 20000 at factor 1.1 is inclusive, giving 10000 exclusive.
                    If cls공통.checknull(dr1("부가세"), "D") <> 0 Then
                        If (cls공통.checknull(dr1("수량"), "D") * cls공통.checknull(dr1("단가"), "D")) = cls공통.checknull(dr1("공급가"), "D") Then
                            n매입가격 = cls공통.checknull(dr1("단가"), "D")
                            n매입단가 = cls작업환경.round_internal_단가(n매입가격 * factor)
                        Else
                            n매입단가 = cls공통.checknull(dr1("단가"), "D")
                            n매입가격 = cls작업환경.round_internal_단가(n매입단가 / factor)
                        End If
                    Else
                        n매입가격 = cls공통.checknull(dr1("단가"), "D")
                        n매입단가 = cls작업환경.round_internal_단가(n매입가격 * factor)
                    End If
                End If
                dr1.Close()
            End If


            ' n수량 and n매출단가 hold the exclusive and inclusive prices from before the current slip,
            ' not quantities or sales prices.
            n누계재고수량 = n재고수량
            n수량 = n매입가격
            n매출단가 = n매입단가
            ' Default for the slip's own price: the price before it, replaced in the loop only if
            ' the slip itself is an inbound type.
            If Common.g_작업환경.b부가세포함매입단가 = True Then
                d기준일단가 = n매입단가
            Else
                d기준일단가 = n매입가격
            End If

            SQL = "SELECT * FROM " & TBLNAME_매입매출장
            SQL = SQL & " WHERE "
            SQL = SQL & "     상품코드=?"
            SQL = SQL & " AND 자료종류='0'"
            ' Covers the slip itself through the period end. Unlike the stock query, it also
            ' includes 견적서 slips, which the loop records without moving stock.
            SQL = SQL & " AND (거래일자 > " & str거래일자 & " OR (거래일자 = " & str거래일자 & " AND 전표번호 >= " & 전표번호 & "))"
            SQL = SQL & " AND 거래일자 <= " & cls공통.getStr기말일자(거래일자)
            SQL = SQL & " AND 전표종류 IN ('" & cls전표종류.매입 & "'"
            SQL = SQL & "                , '" & cls전표종류.재고조정 & "'"
            SQL = SQL & "                , '" & cls전표종류.정상품전환 & "'"
            SQL = SQL & "                , '" & cls전표종류.사업장입고 & "'"
            SQL = SQL & "                , '" & cls전표종류.매출 & "'"
            SQL = SQL & "                , '" & cls전표종류.AS선출고 & "'"
            SQL = SQL & "                , '" & cls전표종류.자체소모 & "'"
            SQL = SQL & "                , '" & cls전표종류.사업장출고 & "'"
            SQL = SQL & "                , '" & cls전표종류.견적서 & "'"
            SQL = SQL & "                )"
            SQL = SQL & " AND 폐기여부='N'"
            ' Processing order matters because stock and price carry over from each slip to the
            ' next.
            SQL = SQL & " ORDER BY 자료종류, 거래일자, 전표번호"

            cmd1.CommandText = SQL
            cmd1.Parameters.Clear()
            cmd1.Parameters.AddWithValue("@상품코드", If(상품코드, ""))
            dataAdapter.SelectCommand = cmd1
            dataAdapter.Fill(DT)

            prevPrice = 0
            total재고부족수량 = 0
            total재고부족금액 = 0
            arr거래일자 = New ArrayList
            arr전표번호 = New ArrayList
            arr전표종류 = New ArrayList
            arr부가세있음 = New ArrayList
            arr단가 = New ArrayList
            arr수량 = New ArrayList
            arr재고수량 = New ArrayList

            For i = 0 To DT.Rows.Count - 1
                DR = DT.Rows(i)

                '전표 한건씩 처리
                n누계재고수량 = n재고수량
                ' Snapshot of the price before this row; it is written back as the slip's previous
                ' price and restores the price for nonpositive inbound quantities.
                n수량 = n매입가격
                n매출단가 = n매입단가

                n매입수량 = cls공통.checknull(DR("수량"), "D")

                ' The row's own unit price, used as the incoming price for inbound slips and as
                ' the sale price for outbound ones.
                prevPrice = cls공통.checknull(DR("단가"), "D")
                Select Case cls공통.checknull(DR("전표종류"), "S")
                    Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.사업장입고

                        If n매입수량 > 0 Then
                            ' Averages only when stock is positive: 10 on hand at 1000 plus 5
                            ' bought at 1300 gives (10000 + 6500) / 15 = 1100. Only the form
                            ' chosen by b부가세포함매입단가 is averaged; the other form is derived when the
                            ' record is written.
                            If bUse이동평균단가 = True And n재고수량 > 0 Then
                                구간재고수량 = n재고수량 + n매입수량
                                If Common.g_작업환경.b부가세포함매입단가 = True Then
                                    If 구간재고수량 <> 0 Then
                                        n매입단가 = (n재고수량 * n매입단가 + n매입수량 * prevPrice) / 구간재고수량
                                        n매입단가 = cls작업환경.round_internal_단가(n매입단가)
                                    Else
                                        n매입단가 = prevPrice
                                    End If
                                Else
                                    If 구간재고수량 <> 0 Then
                                        n매입가격 = (n재고수량 * n매입가격 + n매입수량 * prevPrice) / 구간재고수량
                                        n매입가격 = cls작업환경.round_internal_단가(n매입가격)
                                    Else
                                        n매입가격 = prevPrice
                                    End If

                                End If

                            Else
                                ' With no positive stock, or with averaging switched off, the
                                ' incoming price simply replaces the current one.
                                If Common.g_작업환경.b부가세포함매입단가 = True Then
                                    n매입단가 = prevPrice '매입가격
                                Else
                                    n매입가격 = prevPrice '매입가격
                                End If
                            End If
                        Else
                            ' A zero or negative inbound quantity leaves the price as it was
                            ' before the slip.
                            n매입단가 = n매출단가
                            n매입가격 = n수량
                        End If
                        card상품일자별매입가격 = card상품일자별매입가격_insert
                        card상품일자별매입가격.ID = 0
                        card상품일자별매입가격.거래일자 = Date.Parse(cls공통.checknull(DR("거래일자"), "S"))
                        card상품일자별매입가격.전표번호 = cls공통.checknull(DR("전표번호"), "N")
                        card상품일자별매입가격.상품코드 = 상품코드
                        card상품일자별매입가격.전표종류 = cls공통.checknull(DR("전표종류"), "S")

                        ' The active price is split into both forms with factor, minimum and
                        ' maximum are set to the same value, and the sales fields are zeroed for
                        ' inbound slips.
                        If Common.g_작업환경.b부가세포함매입단가 = True Then
                            card상품일자별매입가격.매입가격세액미분리 = n매입단가
                            card상품일자별매입가격.매입가격 = cls작업환경.round_internal_단가(card상품일자별매입가격.매입가격세액미분리 / factor)

                            card상품일자별매입가격.매입최저가격 = card상품일자별매입가격.매입가격세액미분리 '정보가 없으므로 입고단가
                            card상품일자별매입가격.매입최고가격 = card상품일자별매입가격.매입가격세액미분리
                        Else
                            card상품일자별매입가격.매입가격 = n매입가격
                            card상품일자별매입가격.매입가격세액미분리 = cls작업환경.round_internal_단가(card상품일자별매입가격.매입가격 * factor)

                            card상품일자별매입가격.매입최저가격 = card상품일자별매입가격.매입가격
                            card상품일자별매입가격.매입최고가격 = card상품일자별매입가격.매입가격
                        End If

                        card상품일자별매입가격.매출가격 = 0
                        card상품일자별매입가격.매출가격세액미분리 = 0

                        card상품일자별매입가격.수량 = n매입수량
                        ' Stock after this slip; the running total itself is updated in the second
                        ' Select.
                        card상품일자별매입가격.재고수량 = n재고수량 + n매입수량

                        ' A failed write ends the pass with a False result.
                        If card상품일자별매입가격.write매입가격레코드("") = False Then
                            GoTo ERR_Proc
                        End If

                        ' When this row is the slip being priced, its new price becomes the d기준일단가
                        ' result.
                        If (card상품일자별매입가격.거래일자 = 거래일자) And (card상품일자별매입가격.전표번호 = 전표번호) Then
                            If Common.g_작업환경.b부가세포함매입단가 = True Then
                                d기준일단가 = card상품일자별매입가격.매입가격세액미분리
                            Else
                                d기준일단가 = card상품일자별매입가격.매입가격
                            End If
                        End If
                        ' Stores the price from before this slip as the slip's previous price, in
                        ' the form that matches the active price mode.
                        If Common.g_작업환경.b부가세포함매입단가 = True Then
                            If Not update이전매입단가(card상품일자별매입가격.거래일자, card상품일자별매입가격.전표번호, 상품코드, n매출단가) Then
                                GoTo ERR_Proc
                            End If
                        Else
                            If Not update이전매입단가(card상품일자별매입가격.거래일자, card상품일자별매입가격.전표번호, 상품코드, n수량) Then
                                GoTo ERR_Proc
                            End If
                        End If

                        ' Clears only the alias; the shared object remains for the next write.
                        card상품일자별매입가격 = Nothing
                End Select
                
                Select Case cls공통.checknull(DR("전표종류"), "S")
                    Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.사업장입고

                        n재고수량 = n재고수량 + n매입수량
                        ' Tracks how much of this purchase covered negative stock and at what
                        ' cost. From -3 on hand, buying 5 at 1200 leaves 2, so 5 - 2 = 3 units add
                        ' 3600; if stock is still not positive, the whole purchase counts.
                        If (n재고수량 - n매입수량) < 0 Then
                            If n재고수량 > 0 Then
                                total재고부족수량 = total재고부족수량 + (n매입수량 - n재고수량)
                                total재고부족금액 = total재고부족금액 + (n매입수량 - n재고수량) * prevPrice
                            Else
                                total재고부족수량 = total재고부족수량 + n매입수량
                                total재고부족금액 = total재고부족금액 + n매입수량 * prevPrice
                            End If
                        End If
                        ' Once stock is back to zero or above after a shortage, each stacked
                        ' outbound slip is repriced at the average cost of the units that filled
                        ' the gap.
                        If n재고수량 >= 0 And total재고부족수량 > 0 And arr전표번호.Count > 0 Then
                            '재고부족 발생후 다시 재고수량이 +로 바뀐 경우에 대한 단가계산
                            prev재고부족이후단가 = cls작업환경.round_internal_단가(total재고부족금액 / total재고부족수량)
                            For idx = 0 To arr전표번호.Count - 1
                                If Not update이전매입단가(CDate(arr거래일자(idx)), CInt(arr전표번호(idx)), 상품코드, prev재고부족이후단가) Then
                                    GoTo ERR_Proc
                                End If

                                ' After the previous price is replaced, the slip's cost of sales
                                ' is recalculated from the ledger.
                                If card전표.update매출원가with매입매출장(CDate(arr거래일자(idx)), CInt(arr전표번호(idx))) = False Then
                                    GoTo ERR_Proc
                                End If

                                '새로운 매입가격 insert
                                card상품일자별매입가격 = card상품일자별매입가격_insert

                                card상품일자별매입가격.ID = 0
                                card상품일자별매입가격.거래일자 = CDate(arr거래일자(idx))
                                card상품일자별매입가격.전표번호 = CInt(arr전표번호(idx))
                                card상품일자별매입가격.상품코드 = 상품코드
                                card상품일자별매입가격.전표종류 = CStr(arr전표종류(idx))

                                If Common.g_작업환경.b부가세포함매입단가 = True Then
                                    card상품일자별매입가격.매입가격세액미분리 = prev재고부족이후단가
                                    card상품일자별매입가격.매입가격 = cls작업환경.round_internal_단가(card상품일자별매입가격.매입가격세액미분리 / factor)

                                    card상품일자별매입가격.매입최저가격 = card상품일자별매입가격.매입가격세액미분리 '정보가 없으므로 입고단가
                                    card상품일자별매입가격.매입최고가격 = card상품일자별매입가격.매입가격세액미분리
                                Else
                                    card상품일자별매입가격.매입가격 = prev재고부족이후단가
                                    card상품일자별매입가격.매입가격세액미분리 = cls작업환경.round_internal_단가(card상품일자별매입가격.매입가격 * factor)

                                    card상품일자별매입가격.매입최저가격 = card상품일자별매입가격.매입가격
                                    card상품일자별매입가격.매입최고가격 = card상품일자별매입가격.매입가격
                                End If

                                ' The sale price is restored in both forms using the VAT flag
                                ' captured when the slip was stacked, and the stacked stock is the
                                ' negative balance right after that sale.
                                If arr부가세있음(idx) = "Y" Then
                                    card상품일자별매입가격.매출가격세액미분리 = CDbl(arr단가(idx))
                                    card상품일자별매입가격.매출가격 = cls작업환경.round_internal_단가(card상품일자별매입가격.매출가격세액미분리 / factor)

                                Else
                                    card상품일자별매입가격.매출가격 = CDbl(arr단가(idx))
                                    card상품일자별매입가격.매출가격세액미분리 = cls작업환경.round_internal_단가(card상품일자별매입가격.매출가격 * factor)
                                End If

                                card상품일자별매입가격.수량 = CDbl(arr수량(idx))
                                card상품일자별매입가격.재고수량 = CDbl(arr재고수량(idx))

                                If Not card상품일자별매입가격.write매입가격레코드("") Then
                                    GoTo ERR_Proc
                                End If

                                card상품일자별매입가격 = Nothing

                            Next

                        End If

                        ' The stacks and totals are reset only when stock is strictly positive. At
                        ' exactly zero they are kept, so a later inbound slip adds to the same
                        ' totals and rewrites these slips again.
                        If n재고수량 > 0 Then
                            arr거래일자.Clear()
                            arr전표번호.Clear()
                            arr전표종류.Clear()
                            arr수량.Clear()
                            arr단가.Clear()
                            arr부가세있음.Clear()
                            arr재고수량.Clear()
                            total재고부족수량 = 0
                            total재고부족금액 = 0
                        End If

                    ' Adds to stock without changing the price or writing a history record.
                    Case cls전표종류.정상품전환
                        n재고수량 = n재고수량 + n매입수량

                    Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.자체소모, cls전표종류.사업장출고, cls전표종류.견적서
                        ' 견적서 slips are recorded like sales but never reduce stock.
                        If cls공통.checknull(DR("전표종류"), "S") <> cls전표종류.견적서 Then
                            n재고수량 = n재고수량 - n매입수량
                        End If

                        ' Any outbound slip that leaves stock below zero is stacked, including a
                        ' 견적서 seen while stock is already negative.
                        If n재고수량 < 0 Then
                            '몇번째에서 재고부족이 발생했는지...그 전표번호를 Stack함
                            arr거래일자.Add(Date.Parse(cls공통.checknull(DR("거래일자"), "S")))
                            arr전표번호.Add(CInt(cls공통.checknull(DR("전표번호"), "N")))
                            arr전표종류.Add(cls공통.checknull(DR("전표종류"), "S"))
                            arr수량.Add(n매입수량)
                            arr단가.Add(prevPrice)
                            ' The VAT flag uses the same rule as the starting price: no VAT, or 수량
                            ' × 단가 equal to 공급가, means the unit price is exclusive.
                            If cls공통.checknull(DR("부가세"), "D") = 0 Then
                                arr부가세있음.Add("N")
                            Else
                                If n매입수량 * prevPrice = cls공통.checknull(DR("공급가"), "D") Then
                                    arr부가세있음.Add("N")
                                Else
                                    arr부가세있음.Add("Y")
                                End If
                            End If
                            arr재고수량.Add(n재고수량)

                            '재고부족전 구간의 수량 = 재고부족수량, 금액 = 재고부족금액 누적
                            If (n재고수량 + n매입수량) > 0 Then

                                ' Only the positive stock that existed before this sale enters the
                                ' totals, valued at the current average; a sale made while stock
                                ' was already negative adds nothing here.
                                total재고부족수량 = total재고부족수량 + (n재고수량 + n매입수량)
                                If Common.g_작업환경.b부가세포함매입단가 = True Then
                                    total재고부족금액 = total재고부족금액 + n매입단가 * (n재고수량 + n매입수량)
                                Else
                                    total재고부족금액 = total재고부족금액 + n매입가격 * (n재고수량 + n매입수량)
                                End If

                            End If
                        End If

                        ' Outbound records carry the current average as the purchase price and the
                        ' row's own price as the sales price.
                        card상품일자별매입가격 = card상품일자별매입가격_insert
                        card상품일자별매입가격.ID = 0
                        card상품일자별매입가격.거래일자 = Date.Parse(cls공통.checknull(DR("거래일자"), "S"))
                        card상품일자별매입가격.전표번호 = cls공통.checknull(DR("전표번호"), "N")
                        card상품일자별매입가격.상품코드 = 상품코드
                        card상품일자별매입가격.전표종류 = cls공통.checknull(DR("전표종류"), "S")

                        If Common.g_작업환경.b부가세포함매입단가 = True Then
                            card상품일자별매입가격.매입가격세액미분리 = n매입단가
                            card상품일자별매입가격.매입가격 = cls작업환경.round_internal_단가(card상품일자별매입가격.매입가격세액미분리 / factor)

                            card상품일자별매입가격.매입최저가격 = card상품일자별매입가격.매입가격세액미분리 '정보가 없으므로 입고단가
                            card상품일자별매입가격.매입최고가격 = card상품일자별매입가격.매입가격세액미분리
                        Else
                            card상품일자별매입가격.매입가격 = n매입가격
                            card상품일자별매입가격.매입가격세액미분리 = cls작업환경.round_internal_단가(card상품일자별매입가격.매입가격 * factor)

                            card상품일자별매입가격.매입최저가격 = card상품일자별매입가격.매입가격
                            card상품일자별매입가격.매입최고가격 = card상품일자별매입가격.매입가격

                        End If

                        ' The same exclusive/inclusive test as above decides which sales-price
                        ' form is taken from the row and which is derived with factor.
                        If cls공통.checknull(DR("부가세"), "D") = 0 Then
                            ''부가세 없음.
                            card상품일자별매입가격.매출가격 = prevPrice
                            card상품일자별매입가격.매출가격세액미분리 = cls작업환경.round_internal_단가(prevPrice * factor)
                        Else

                            If n매입수량 * prevPrice = cls공통.checknull(DR("공급가"), "D") Then
                                card상품일자별매입가격.매출가격 = prevPrice
                                card상품일자별매입가격.매출가격세액미분리 = cls작업환경.round_internal_단가(prevPrice * factor)
                            Else
                                card상품일자별매입가격.매출가격세액미분리 = prevPrice
                                card상품일자별매입가격.매출가격 = cls작업환경.round_internal_단가(prevPrice / factor)
                            End If

                        End If


                        card상품일자별매입가격.수량 = n매입수량
                        card상품일자별매입가격.재고수량 = n재고수량

                        If Not card상품일자별매입가격.write매입가격레코드("") Then
                            GoTo ERR_Proc
                        End If

                        ' Called here without a price, unlike the inbound branch.
                        If Not update이전매입단가(card상품일자별매입가격.거래일자, card상품일자별매입가격.전표번호, 상품코드) Then
                            GoTo ERR_Proc
                        End If

                        card상품일자별매입가격 = Nothing
                End Select
            Next

            DT.Clear()


            ' The price left after the last slip of the period, in the active form.
            If Common.g_작업환경.b부가세포함매입단가 = True Then
                d현단가 = n매입단가
            Else
                d현단가 = n매입가격
            End If

            get이동평균단가 = True

        Catch ex As Exception
            ' Releases the command and reader before rethrowing; the new exception carries the
            ' original's full text but not its type.
            Call DatabaseManager.resetodbcCmd(cmd1, dr1)
            Throw New Exception(ex.ToString)

        End Try

' Reached both after a successful pass and from every failed write, so the command and reader are
' reset on both paths; the return value tells the two apart.
ERR_Proc:

        Call DatabaseManager.resetodbcCmd(cmd1, dr1)
    End Function

End Class
