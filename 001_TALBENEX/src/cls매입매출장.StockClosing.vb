' Computes per-product stock figures from the purchase-sales ledger table and rebuilds summary
' data derived from it. get이월재고 totals every voucher type for one product from the start of the
' year up to a base date. From those totals it derives carried-over stock and a purchase unit
' price, and fills a caller-supplied cls상품별이월잔액 with them. 기초재고집계 turns the ledger's opening rows
' into the 상품 account's opening entries in the account ledger and its daily totals, inside a
' retried transaction. 일마감 and 월마감 rebuild daily and monthly summary rows in the same ledger by
' delete-then-insert, so re-running a period replaces earlier results. Rows are told apart by
' 자료종류: '0' for the rows the summaries are built from, '1' opening, '2' daily, '3' monthly.
Option Strict Off
Option Explicit On

Partial Public Class cls매입매출장

    ''' <summary>
    ''' Fills 이월잔액 from one grouped query and returns True on success. Any failure is rethrown as a
    ''' new Exception carrying the original text, so False never reaches the caller. An empty
    ''' str거래처코드 means all customers, and n창고번호 0 means all warehouses.
    ''' </summary>
    Public Function get이월재고(ByVal str거래처코드 As String, ByVal str상품코드 As String, ByVal n창고번호 As Integer, ByVal dt기준일자 As Date, ByRef 이월잔액 As cls상품별이월잔액, Optional ByVal b기준일포함 As Boolean = False) As Boolean
        get이월재고 = True
        Dim b해당년도만 As Boolean = False

        ' Multiplier that turns a VAT-exclusive price into a VAT-inclusive one: a rate of 10 gives
        ' (10 + 100) / 100 = 1.1.
        Dim dbl부가세율배수 As Double = (g_작업환경.d부가세율 + 100) / 100
        ' The result is zero only for a rate of -100; 1.1 is used then so that scaled prices do
        ' not collapse to zero.
        If dbl부가세율배수 = 0 Then dbl부가세율배수 = 1.1

        Dim cmd As ODBC.ODBCCommand
        Dim rs As ODBC.ODBCDataReader

        ' Start of the base date's year as a quoted literal. Every figure here is a year-to-date
        ' total, so rows from earlier years are not read.
        Dim strDate년초 As String = DatabaseManager.DATE_QT & Format(dt기준일자.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        Dim str년초기준 As String

        Try
            ' The base date itself is excluded unless b기준일포함 is set or the date is the first day
            ' of the year; on that day a strict bound would leave the range from year start to
            ' base date empty.
            str년초기준 = " < "
            If b기준일포함 Or (dt기준일자.Month = 1 And dt기준일자.Day = 1) Then
                str년초기준 = " <= "
            End If

            ' On the first day of the year without b기준일포함, only opening rows ('1') are read, so
            ' the result is the year's opening stock.
            If Not b기준일포함 And (dt기준일자.Month = 1 And dt기준일자.Day = 1) Then
                b해당년도만 = True
            End If

            Call DatabaseManager.setodbcCmd(cmd, rs)

            Dim strSelect전표종류 As String
            strSelect전표종류 = ""
            Select Case g_작업환경.DB종류
                Case "MDB"

                Case Else
                    ' Each conditional SUM adds a row's value only when its 전표종류 matches, so one
                    ' pass over the rows returns a separate total per voucher type. 단가합계 is Σ
                    ' price×quantity and 매입건수 is the count of purchase rows.
                    strSelect전표종류 = "SUM(CASE WHEN 입출.전표종류='" & cls전표종류.매입 & "' THEN 입출.단가*입출.수량 ELSE 0 END) AS 단가합계"
                    strSelect전표종류 &= ", SUM(CASE WHEN 입출.전표종류='" & cls전표종류.매입 & "' THEN 1 ELSE 0 END) AS 매입건수"
                    strSelect전표종류 &= ", SUM(CASE WHEN 입출.전표종류='" & cls전표종류.매입 & "' THEN 입출.수량 ELSE 0 END) AS 매입수량합계"
                    strSelect전표종류 &= ", SUM(CASE WHEN 입출.전표종류='" & cls전표종류.매출 & "' THEN 입출.수량 ELSE 0 END) AS 매출수량합계"
                    strSelect전표종류 &= ", SUM(CASE WHEN 입출.전표종류='" & cls전표종류.AS선출고 & "' THEN 입출.수량 ELSE 0 END) AS AS선출고수량합계"
                    strSelect전표종류 &= ", SUM(CASE WHEN 입출.전표종류='" & cls전표종류.재고조정 & "' THEN 입출.수량 ELSE 0 END) AS 재고조정수량합계"
                    strSelect전표종류 &= ", SUM(CASE WHEN 입출.전표종류='" & cls전표종류.재고이동 & "' THEN 입출.수량 ELSE 0 END) AS 재고이동수량합계"
                    strSelect전표종류 &= ", SUM(CASE WHEN 입출.전표종류='" & cls전표종류.자체소모 & "' THEN 입출.수량 ELSE 0 END) AS 자체소모수량합계"
                    strSelect전표종류 &= ", SUM(CASE WHEN 입출.전표종류='" & cls전표종류.AS입고 & "' THEN 입출.수량 ELSE 0 END) AS AS입고수량합계"
                    strSelect전표종류 &= ", SUM(CASE WHEN 입출.전표종류='" & cls전표종류.AS출고 & "' THEN 입출.수량 ELSE 0 END) AS AS출고수량합계"
                    strSelect전표종류 &= ", SUM(CASE WHEN 입출.전표종류='" & cls전표종류.AS교체 & "' THEN 입출.수량 ELSE 0 END) AS AS교체수량합계"
                    strSelect전표종류 &= ", SUM(CASE WHEN 입출.전표종류='" & cls전표종류.정상품전환 & "' THEN 입출.수량 ELSE 0 END) AS 정상품전환수량합계"
                    ' AS sales count sale rows linked to an AS record with a nonzero sale voucher
                    ' number and 처리방법 '4' or '5', plus AS-out rows whose voucher total is nonzero.
                    ' The two LEFT JOINs serve this column; rows without a match still count in
                    ' the other totals.
                    strSelect전표종류 &= ", SUM(CASE WHEN (입출.전표종류='" & cls전표종류.매출 & "' AND 매출.매출전표번호 IS NOT NULL AND 매출.매출전표번호 <> 0 "
                    strSelect전표종류 &= "                     AND (매출.처리방법='4' OR 매출.처리방법='5'))"
                    strSelect전표종류 &= "             OR (입출.전표종류='" & cls전표종류.AS출고 & "' AND 전표.합계금액 <> 0 )"
                    strSelect전표종류 &= "       THEN 입출.수량 ELSE 0 END) AS AS매출수량합계"
                    strSelect전표종류 &= ", SUM(CASE WHEN 입출.전표종류='" & cls전표종류.데모위탁 & "' THEN 입출.수량 ELSE 0 END) AS 데모출입수량합계"
                    strSelect전표종류 &= ", SUM(CASE WHEN 입출.전표종류='" & cls전표종류.판매위탁 & "' THEN 입출.수량 ELSE 0 END) AS 위탁출입수량합계"
                    strSelect전표종류 &= ", SUM(CASE WHEN 입출.전표종류='" & cls전표종류.데모수탁 & "' THEN 입출.수량 ELSE 0 END) AS 데모입출수량합계"
                    strSelect전표종류 &= ", SUM(CASE WHEN 입출.전표종류='" & cls전표종류.판매수탁 & "' THEN 입출.수량 ELSE 0 END) AS 수탁입출수량합계"
                    strSelect전표종류 &= ", SUM(CASE WHEN 입출.전표종류='" & cls전표종류.사업장입고 & "' THEN 입출.수량 ELSE 0 END) AS 사업장입고수량합계"
                    strSelect전표종류 &= ", SUM(CASE WHEN 입출.전표종류='" & cls전표종류.사업장출고 & "' THEN 입출.수량 ELSE 0 END) AS 사업장출고수량합계"
                    If g_작업환경.b부가세포함매입단가 Then
                        ' In VAT-inclusive mode, a purchase row with 부가세 0 is scaled before MAX
                        ' and MIN are taken, so 단가 1000 at rate 10 is compared as 1100. Rows that
                        ' already carry VAT are used as stored.
                        strSelect전표종류 &= ", MAX(CASE WHEN 입출.전표종류='" & cls전표종류.매입 & "' THEN CASE WHEN 입출.부가세 = 0 THEN 입출.단가*" & dbl부가세율배수 & " ELSE 입출.단가 END ELSE 0 END) AS 최고매입가"
                        ' Non-purchase rows yield 1.0E+99 so they never become the minimum, just
                        ' as 0 never wins the MAX. A product with no purchases in range therefore
                        ' gets 1.0E+99 as 최저매입가.
                        strSelect전표종류 &= ", MIN(CASE WHEN 입출.전표종류='" & cls전표종류.매입 & "' THEN CASE WHEN 입출.부가세 = 0 THEN 입출.단가*" & dbl부가세율배수 & " ELSE 입출.단가 END ELSE 1.0E+99 END) AS 최저매입가"
                    Else
                        strSelect전표종류 &= ", MAX(CASE WHEN 입출.전표종류='" & cls전표종류.매입 & "' THEN 입출.단가 ELSE 0 END) AS 최고매입가"
                        strSelect전표종류 &= ", MIN(CASE WHEN 입출.전표종류='" & cls전표종류.매입 & "' THEN 입출.단가 ELSE " & 1.0E+99 & " END) AS 최저매입가"
                    End If

            End Select

            Dim strSQL As String
            ' The outer query joins the year-to-date totals (A) to three price sources for the
            ' same product: the latest dated purchase price (B), the opening purchase row (C) and
            ' the current price master (D).
            strSQL = "SELECT A.*, B.매입가격, B.매입가격세액미분리, C.단가 AS 기초매입가격, D.매입가격 AS 현매입가격"
            strSQL &= " FROM "
            strSQL &= " (SELECT 입출.상품코드, " & strSelect전표종류
            strSQL &= "    FROM " & TBLNAME_매입매출장 & " 입출"
            strSQL &= "    LEFT JOIN " & clsAS관리대장.TBLNAME_AS관리대장 & " 매출 "
            strSQL &= "        ON 입출.거래일자=매출.출고일자 AND 입출.전표번호=매출.매출전표번호"
            strSQL &= "    LEFT JOIN " & cls전표.TBLNAME_전표 & " 전표 "
            strSQL &= "        ON 입출.거래일자=전표.거래일자 AND 입출.전표번호=전표.전표번호"
            strSQL &= "    WHERE "
            ' The string comparison <= '1' takes '0' and '1' rows and leaves out the '2' and '3'
            ' summary rows, which would otherwise count movements again.
            If b해당년도만 Then
                strSQL &= "    입출.자료종류 = '1'"
            Else
                strSQL &= "    입출.자료종류 <= '1'"
            End If
            strSQL &= "    AND 입출.거래일자 >= " & strDate년초
            strSQL &= "    AND 입출.거래일자  " & str년초기준 & DatabaseManager.DATE_QT & dt기준일자.ToShortDateString & DatabaseManager.DATE_QT
            If str거래처코드 <> "" Then
                strSQL &= " AND 입출.거래처코드=?"
            End If
            strSQL &= "    AND 입출.상품코드=?"
            strSQL &= "    AND 입출.폐기여부='N'"
            ' The warehouse number is appended as a literal, not a placeholder, so it adds no
            ' parameter.
            If n창고번호 <> 0 Then
                strSQL &= " AND 입출.창고번호=" & n창고번호
            End If
            strSQL &= "    GROUP BY 입출.상품코드"
            strSQL &= ") A"
            ' B keeps the single row with the highest ID among the year's dated purchase prices
            ' before the base date. This bound is always strict, even when b기준일포함 is set.
            strSQL &= " LEFT JOIN (SELECT B1.상품코드, B1.매입가격, B1.매입가격세액미분리 FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " B1"
            strSQL &= "            INNER JOIN (SELECT MAX(ID) AS MAX_ID FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
            strSQL &= "                        WHERE "
            strSQL &= "                                거래일자 >= " & strDate년초
            strSQL &= "                            AND 거래일자 < " & cls공통.getStrDate(dt기준일자, True)
            strSQL &= "                            AND 상품코드=?"
            strSQL &= "            ) B2 ON B1.ID=B2.MAX_ID"
            strSQL &= " ) B ON A.상품코드=B.상품코드"
            ' C matches the opening purchase row on the base date's opening date. If several rows
            ' match, A's row repeats, and only the first result row is read below.
            strSQL &= " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " C "
            strSQL &= "        ON A.상품코드=C.상품코드"
            strSQL &= "            AND C.자료종류='1'"
            strSQL &= "            AND C.거래일자=" & cls공통.getStr기초일자(dt기준일자)
            strSQL &= "            AND C.전표종류='" & cls전표종류.매입 & "'"
            ' D has no date condition and supplies the current price as the last fallback.
            strSQL &= " LEFT JOIN " & cls상품매입가격.TBLNAME_상품매입가격 & " D"
            strSQL &= "        ON A.상품코드=D.상품코드"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            If str거래처코드 <> "" Then
                cmd.Parameters.AddWithValue("거래처코드", str거래처코드)
            End If
            ' Placeholders are filled by position: the optional 거래처코드 first, then the product code
            ' for A, then the same code again for the ? inside B. The adds must stay in this
            ' order.
            cmd.Parameters.AddWithValue("상품코드", If(str상품코드, ""))
            cmd.Parameters.AddWithValue("상품코드2", If(str상품코드, ""))
            rs = cmd.ExecuteReader

            ' initData runs before the read, so the object is initialized even when no row comes
            ' back; 재고 is then computed from those values.
            Call 이월잔액.initData()
            If rs.Read Then
                이월잔액.단가합계 = cls공통.checknull(rs.Item("단가합계"), "D")
                이월잔액.매입건수 = cls공통.checknull(rs.Item("매입건수"), "N")
                이월잔액.매입수량합계 = cls공통.checknull(rs.Item("매입수량합계"), "D")

                ' 매입단가 takes the first nonzero of the dated price, the opening row's price and the
                ' current price. In VAT-inclusive mode the dated price comes from its
                ' VAT-inclusive column, and the opening price is multiplied and rounded, so 1000
                ' at rate 10 becomes 1100.
                If g_작업환경.b부가세포함매입단가 Then
                    이월잔액.매입단가 = cls공통.checknull(rs.Item("매입가격세액미분리"), "D")
                    If 이월잔액.매입단가 = 0 Then
                        이월잔액.매입단가 = cls작업환경.round_internal_단가(CDbl(cls공통.checknull(rs.Item("기초매입가격"), "D")) * dbl부가세율배수)
                        If 이월잔액.매입단가 = 0 Then
                            이월잔액.매입단가 = cls공통.checknull(rs.Item("현매입가격"), "D")
                        End If
                    End If
                Else
                    이월잔액.매입단가 = cls공통.checknull(rs.Item("매입가격"), "D")
                    If 이월잔액.매입단가 = 0 Then
                        이월잔액.매입단가 = cls공통.checknull(rs.Item("기초매입가격"), "D")
                        If 이월잔액.매입단가 = 0 Then
                            이월잔액.매입단가 = cls공통.checknull(rs.Item("현매입가격"), "D")
                        End If
                    End If
                End If

                이월잔액.매출수량합계 = cls공통.checknull(rs.Item("매출수량합계"), "D")
                이월잔액.AS선출고합계 = cls공통.checknull(rs.Item("AS선출고수량합계"), "D")
                이월잔액.재고조정합계 = cls공통.checknull(rs.Item("재고조정수량합계"), "D")
                이월잔액.재고이동합계 = cls공통.checknull(rs.Item("재고이동수량합계"), "D")
                이월잔액.자체소모합계 = cls공통.checknull(rs.Item("자체소모수량합계"), "D")
                이월잔액.AS입고합계 = cls공통.checknull(rs.Item("AS입고수량합계"), "D")
                이월잔액.AS출고합계 = cls공통.checknull(rs.Item("AS출고수량합계"), "D")
                이월잔액.정상품전환합계 = cls공통.checknull(rs.Item("정상품전환수량합계"), "D")
                이월잔액.AS교체합계 = cls공통.checknull(rs.Item("AS교체수량합계"), "D")
                이월잔액.AS매출합계 = cls공통.checknull(rs.Item("AS매출수량합계"), "D")
                이월잔액.데모출입합계 = cls공통.checknull(rs.Item("데모출입수량합계"), "D")
                이월잔액.위탁출입합계 = cls공통.checknull(rs.Item("위탁출입수량합계"), "D")
                이월잔액.데모입출합계 = cls공통.checknull(rs.Item("데모입출수량합계"), "D")
                이월잔액.수탁입출합계 = cls공통.checknull(rs.Item("수탁입출수량합계"), "D")

                이월잔액.사업장입고수량합계 = cls공통.checknull(rs.Item("사업장입고수량합계"), "D")
                이월잔액.사업장출고수량합계 = cls공통.checknull(rs.Item("사업장출고수량합계"), "D")

                이월잔액.최저매입가 = cls공통.checknull(rs.Item("최저매입가"), "D")
                이월잔액.최고매입가 = cls공통.checknull(rs.Item("최고매입가"), "D")
            End If
            ' 재고 adds purchases, adjustments, conversions to normal stock and site receipts, and
            ' subtracts sales, AS pre-shipments, AS replacements, own use and site shipments. The
            ' demo, consignment, AS in/out and AS sales totals are returned but do not enter it.
            rs.Close()

            이월잔액.재고 = 이월잔액.매입수량합계 - 이월잔액.매출수량합계 - 이월잔액.AS선출고합계 _
                            + 이월잔액.재고조정합계 - 이월잔액.AS교체합계 - 이월잔액.자체소모합계 _
                            + 이월잔액.정상품전환합계 + 이월잔액.사업장입고수량합계 - 이월잔액.사업장출고수량합계
            ' Warehouse transfers are added only when one warehouse is asked for; across all
            ' warehouses they are left out of 재고.
            If n창고번호 <> 0 Then
                이월잔액.재고 += 이월잔액.재고이동합계
            End If

        Catch ex As Exception
            ' Command and reader are released before rethrowing; on the normal path they are
            ' released after the Try.
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            get이월재고 = False
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, rs)
        Return get이월재고
    End Function

    '계정원장 데이터 생성
    Public Function 기초재고집계(ByVal scrid As String, Optional ByVal bTrans실행 As Boolean = True) As Boolean
        기초재고집계 = True
        ' Clears the 상품 account's opening rows in 계정원장, writes one debit row per opening date from
        ' the ledger's opening rows, then clears and rebuilds the matching 계정일계 rows from it.
        ' Returns True on success, or False after an error. With bTrans실행 False it opens no
        ' transaction and runs in whatever transaction the caller holds. bConnected is True only
        ' while this method owns an open transaction.
        Dim bConnected As Boolean
        Dim cmd As ODBC.ODBCCommand
        Dim rs As ODBC.ODBCDataReader

        ' Counts ODBC failures: failures one to three retry, and the fourth (i_retry = 4 > 3)
        ' gives up, for at most four attempts.
        Dim i_retry As Integer = 0

        bConnected = False
        Dim sSQL As String
        Dim str기초 As String = DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초 & DatabaseManager.DATE_QT
' Retries jump back here, so each attempt starts a new transaction and gets a new command. Because
' every step deletes before inserting, a repeated attempt gives the same result.
ExecSPGL:
        Try
            If bTrans실행 Then
                Call DatabaseManager.beginTrans()
                bConnected = True
            End If

            Call DatabaseManager.setodbcCmd(cmd, rs)

            ' Deleting first makes the insert below replace, rather than add to, the previous
            ' opening balance.
            sSQL = "DELETE FROM " & cls계정원장.TBLNAME_계정원장 _
                    & " WHERE 거래일자=" & str기초 _
                    & " AND 자료종류='" & "1" & "'" _
                    & " AND 계정코드='" & cls계정코드.상품 & "'"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            ' Product master column names come from configured field info, so the join and the
            ' discard filter use whatever names are set there.
            With g_작업환경.m_cls상품마스터_필드정보
                sSQL = "INSERT INTO " & cls계정원장.TBLNAME_계정원장
                sSQL &= " (거래일자,자료종류,계정코드,차변금액,대변금액,폐기여부)"
                ' The debit is Σ 수량×단가 over opening purchase, demo-consignment and
                ' sales-consignment rows with nonzero quantity; 10 units at 500 and 4 at 250 give
                ' 6000. The credit is 0.
                sSQL &= " SELECT 거래일자,자료종류,'" & cls계정코드.상품 & "' as 계정코드,SUM(수량*단가) as 차변금액,0 as 대변금액,'N' as 폐기여부"
                sSQL &= " FROM "
                sSQL &= " (SELECT * FROM " & cls매입매출장.TBLNAME_매입매출장
                sSQL &= " WHERE "
                sSQL &= "     자료종류='1'"
                sSQL &= " AND 거래일자=" & str기초
                sSQL &= " AND (전표종류='" & cls전표종류.매입 & "'"
                sSQL &= "    OR 전표종류='" & cls전표종류.데모위탁 & "'"
                sSQL &= "    OR 전표종류='" & cls전표종류.판매위탁 & "'"
                sSQL &= "    )"
                sSQL &= " AND 수량<>0"
                sSQL &= " AND 폐기여부='N'"
                sSQL &= " ) A"
                sSQL &= " INNER JOIN " & cls상품마스터.TBLNAME_상품마스터 & " B"
                sSQL &= " ON A.상품코드=B." & .상품코드
                ' Discarded products are filtered out only when a discard column is configured.
                If .상품폐기여부 <> "" Then
                    sSQL &= " AND B." & .상품폐기여부 & "='N'"
                End If
                sSQL &= " GROUP BY 거래일자, 자료종류"
            End With
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "DELETE FROM " & cls계정일계.TBLNAME_계정일계 _
                    & " WHERE 거래일자=" & str기초 _
                    & " AND 자료종류='" & "1" & "'" _
                    & " AND 계정코드='" & cls계정코드.상품 & "'"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            ' 계정일계 is rebuilt from the 계정원장 rows just written, so this must follow the insert
            ' above. Null amounts count as 0, the balance is debit minus credit, and the day is
            ' marked not closed.
            sSQL = "INSERT INTO " & cls계정일계.TBLNAME_계정일계 _
                    & " (거래일자, 자료종류, 계정코드, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)" _
                    & " SELECT 거래일자,자료종류,계정코드, SUM(case when 차변금액 is null then 0 else 차변금액 end)" _
                    & ", SUM(case when 대변금액 is null then 0 else 대변금액 end)" _
                    & ", SUM(case when 차변금액 is null then 0 else 차변금액 end - case when 대변금액 is null then 0 else 대변금액 end)" _
                    & ", 'N', 'N'" _
                    & " FROM " & cls계정원장.TBLNAME_계정원장 _
                    & " WHERE 거래일자=" & str기초 _
                    & " AND 자료종류='" & "1" & "'" _
                    & " AND 계정코드='" & cls계정코드.상품 & "'" _
                    & " AND 폐기여부='N'" _
                    & " GROUP BY 거래일자,자료종류,계정코드"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            ' Commits only when this method opened the transaction; otherwise the caller decides.
            If bConnected Then
                Call DatabaseManager.commitTrans()
                bConnected = False
            End If

            기초재고집계 = True

        Catch ex As ODBC.ODBCException
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            기초재고집계 = False
            If bConnected Then
                Call DatabaseManager.rollbackTrans()
            End If
            bConnected = False


            ' Before a retry the DB connection is checked; if that check fails the method returns
            ' False without a message of its own. On the fourth failure a network message is shown
            ' and False is returned.
            i_retry += 1
            If i_retry > 3 Then '3회retry
                If bConnected Then
                    Call DatabaseManager.rollbackTrans()
                End If
                bConnected = False
                Call disErrMsg(scrid, "DB 서버에 연결을 시도하였으나 실패하였습니다." & vbCrLf & "네트웍에 문제가 발생되었거나 DB서버가 응답이 없을 수 있습니다." & vbCrLf & "네트웍에 문제가 없는지 점검하신 후 다시 시도하여 주십시오.", ex, 0)
                Exit Try
            Else
                If Not DatabaseManager.checkDB도소매관리(scrid) Then Exit Try
                기초재고집계 = True
                GoTo ExecSPGL
            End If

        Catch ex As System.Exception
            기초재고집계 = False
            ' Non-ODBC errors are not retried: the transaction is rolled back, the error is shown,
            ' and False is returned.
            If bConnected Then
                Call DatabaseManager.rollbackTrans()
            End If
            bConnected = False
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            Exit Try
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, rs)
        If bConnected And Not 기초재고집계 Then
            Call DatabaseManager.rollbackTrans()
        End If
    End Function


    ''' <summary>
    ''' Rebuilds daily summary rows ('2') for the inclusive date range. Existing rows are deleted,
    ''' then '0' rows that are not discarded are grouped per date, voucher type, product and
    ''' warehouse. Returns True on success; errors are rethrown, so it never returns False. It opens
    ''' no transaction of its own.
    ''' </summary>
    Function 일마감(ByVal scrid As String, ByVal dt시작일자 As Date, ByVal dt종료일자 As Date) As Boolean
        일마감 = False
        Dim sSQL As String
        Dim cmd As ODBC.ODBCCommand
        Dim rs As ODBC.ODBCDataReader
        Dim strDATE_QT As String

        Try
            strDATE_QT = DatabaseManager.DATE_QT

            Call DatabaseManager.setodbcCmd(cmd, rs)
            ' 1800 seconds (30 minutes), since a long range can group many rows.
            cmd.CommandTimeout = 1800

            sSQL = "delete from " & TBLNAME_매입매출장
            sSQL &= " where "
            sSQL &= "    자료종류='2'"
            ' Equal start and end dates use one equality test instead of a range.
            If dt시작일자 = dt종료일자 Then
                sSQL &= " and 거래일자 = " & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
            Else
                sSQL &= " and 거래일자 >= " & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                sSQL &= " and 거래일자 <= " & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
            End If
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "insert into " & TBLNAME_매입매출장
            sSQL &= " (거래일자, 자료종류, 거래구분, 전표번호, 전표종류, 거래처코드, 상품코드, 창고번호, 수량, 단가"
            sSQL &= "    , 공급가, 부가세, 합계금액, 현재고, 비고, 폐기여부, 고객담당자 )"
            ' Quantities and amounts are summed, but 단가 is a plain average of row prices: rows at
            ' 100 and 200 give 150 whatever their quantities. Each summary row carries voucher
            ' number 0, an empty customer and the note '일계'.
            sSQL &= " select 거래일자, '2', '', 0, 전표종류, '', 상품코드, 창고번호, sum(수량), avg(단가) "
            sSQL &= "    , sum(공급가), sum(부가세), sum(합계금액), 0, '일계', 'N', ''"
            sSQL &= " from " & TBLNAME_매입매출장 & " 입출"
            sSQL &= " where "
            sSQL &= "    입출.자료종류 ='0'"
            If dt시작일자 = dt종료일자 Then
                sSQL &= " and 입출.거래일자 =" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
            Else
                sSQL &= " and 입출.거래일자 >=" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                sSQL &= " and 입출.거래일자 <=" & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
            End If
            sSQL &= " and 입출.폐기여부='N'"
            sSQL &= " group by 입출.거래일자, 입출.전표종류, 입출.상품코드, 입출.창고번호"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            일마감 = True

        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, rs)
    End Function

    ''' <summary>
    ''' Works like 일마감 for the whole month containing dt일자 and writes '3' rows. All rows of the
    ''' month collapse into one per product, voucher type and warehouse, dated on the month's last
    ''' day.
    ''' </summary>
    Function 월마감(ByVal scrid As String, ByVal dt일자 As Date) As Boolean
        월마감 = False

        Dim sSQL As String
        Dim cmd As ODBC.ODBCCommand
        Dim rs As ODBC.ODBCDataReader
        Dim strDATE_QT As String

        ' First and last day are built from text. DaysInMonth gives 28 to 31, so February of a
        ' leap year ends on day 29.
        Dim dt시작일자 As Date = Date.Parse(Format(dt일자.Year, "0000") & "-" & Format(dt일자.Month, "00") & "-" & "01")
        Dim dt종료일자 As Date = Date.Parse(Format(dt일자.Year, "0000") & "-" & Format(dt일자.Month, "00") & "-" & Format(Date.DaysInMonth(dt일자.Year, dt일자.Month), "00"))

        Dim str월마감일자 As String
        str월마감일자 = DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT

        Try
            strDATE_QT = DatabaseManager.DATE_QT

            Call DatabaseManager.setodbcCmd(cmd, rs)
            cmd.CommandTimeout = 1800

            ' The delete covers the whole month, so the existing month-end '3' rows are replaced.
            sSQL = "delete from " & TBLNAME_매입매출장
            sSQL &= " where "
            sSQL &= "     자료종류='3'"
            sSQL &= " and 거래일자 >= " & cls공통.getStrDate(dt시작일자, True)
            sSQL &= " and 거래일자 <= " & cls공통.getStrDate(dt종료일자, True)
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            sSQL = "insert into " & TBLNAME_매입매출장
            sSQL &= " (거래일자, 자료종류, 거래구분, 전표번호, 전표종류, 거래처코드, 상품코드, 창고번호, 수량, 단가"
            sSQL &= "    , 공급가, 부가세, 합계금액, 현재고, 비고, 폐기여부, 고객담당자 )"
            ' The month-end date is written as a constant, which is why 거래일자 is not in the GROUP
            ' BY below.
            sSQL &= " select " & str월마감일자 & ", '" & "3" & "', '', 0, 전표종류, '', 상품코드, 창고번호, sum(수량), avg(단가) "
            sSQL &= "    , sum(공급가), sum(부가세), sum(합계금액), 0, '월계', 'N', ''"
            sSQL &= " from " & TBLNAME_매입매출장
            sSQL &= " where "
            sSQL &= "     자료종류 ='0'"
            sSQL &= " and 거래일자 >=" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
            sSQL &= " and 거래일자 <=" & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
            sSQL &= " and 폐기여부='N'"
            sSQL &= " group by 상품코드, 전표종류, 창고번호"
            cmd.CommandText = sSQL
            cmd.ExecuteNonQuery()

            월마감 = True
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, rs)
    End Function

End Class
