' Builds a per-item after-sales stock movement sheet in a FarPoint spread: it reads opening
' balances, queries the ledger for AS receipts, AS issues, conversions to normal stock, AS
' replacements, AS advance issues and AS-linked sales, and writes one row per ledger entry. The
' ledger rows come back sorted by date and slip number, and the loop walks them once, keeping
' three accumulators: the opening balance, a month subtotal that is reset at each year-month
' change, and a running total seeded from the opening balance. A 이월 row opens the sheet, 월계 and 이월
' rows are inserted at every month change, and a final 월계 row and a 누계 row close it. The get이월재고
' call must succeed before any query is built.
Imports System.Data.Odbc


Partial Public Class cls매입매출장
    '-- 매입매출장 - 상품별AS입출고현황
    Function loadSpread상품별AS내역(ByRef spread상품별입출고현황 As FarPoint.Win.Spread.FpSpread, _
                                    ByVal strFieldsArray() As String, _
                                    ByVal COL_COUNT As Integer, _
                                    ByVal 검색조건 As cls매입매출장검색조건, _
                                    Optional ByVal b폐기여부 As Boolean = False) As Boolean
        ' Stays True unless an exception is caught. The early return when the opening balance
        ' cannot be read bypasses it.
        Dim functionReturnValue As Boolean = True
        Dim dblAS매출단가 As Double
        Dim oCmd As OdbcCommand = Nothing
        Dim oReader As OdbcDataReader = Nothing
        Dim strSQL As String, strWhere As String, strOrderby As String
        Dim ret As Boolean
        Dim cls이월잔액 As New cls상품별이월잔액
        Dim cls누계수량_월계 As New cls누계수량
        Dim cls누계수량_이월 As New cls누계수량
        Dim cls누계수량_이월sub As New cls누계수량
        Dim cls누계수량_전체合 As New cls누계수량
        ' modeStr, dblAS매출단가, ret and the 이월sub holder are the only locals the loop reuses beyond
        ' the counters; cls누계수량_이월sub holds one row's quantities and is re-initialised for every
        ' row.
        Dim modeStr As String = "차"
        Dim i As Integer, nrowValue As Double
        Dim n_월 As Integer, n_월Bk As Integer, r As Integer
        Dim strFilter As String
        Dim strValue As String
        Dim s_거래처마스터_거래처명 As String
        Dim s_거래처마스터_JOIN As String

        Try
            ' Clearing the sheet first means that a query with no rows leaves the spread empty,
            ' with no 이월, 월계 or 누계 lines at all.
            spread상품별입출고현황.ActiveSheet.RowCount = 0

            With cls누계수량_이월
                .init()

                '-- 매입매출장 조회 -------------------------------------------------------------------------
                ret = Me.get이월재고(검색조건.거래처코드, 검색조건.상품코드, 검색조건.창고번호, 검색조건.시작일자, cls이월잔액, False)
                If ret = False Then
                    Return False
                Else
                    .매입 = cls이월잔액.매입수량합계
                    .매출 = cls이월잔액.매출수량합계
                    .AS선출고 = cls이월잔액.AS선출고합계
                    .AS교체 = cls이월잔액.AS교체합계
                    .자체소모 = cls이월잔액.자체소모합계
                    .재고조정 = cls이월잔액.재고조정합계
                    .재고이동 = cls이월잔액.재고이동합계
                    .정상품전환 = cls이월잔액.정상품전환합계
                    .데모출입 = cls이월잔액.데모출입합계
                    .위탁출입 = cls이월잔액.위탁출입합계
                    ' The AS balance counts only receipts minus issues minus conversions to normal
                    ' stock. For example, 10 received, 3 issued and 2 converted give an opening
                    ' AS입출 of 5.
                    .AS입출 = cls이월잔액.AS입고합계 - cls이월잔액.AS출고합계 - cls이월잔액.정상품전환합계
                    .AS입고 = cls이월잔액.AS입고합계
                    .AS출고 = cls이월잔액.AS출고합계
                    .AS매출 = cls이월잔액.AS매출합계
                    .데모입출 = cls이월잔액.데모입출합계
                    .수탁입출 = cls이월잔액.수탁입출합계
                    .재고수량 = cls이월잔액.재고
                End If
            End With

            If dblAS매출단가 = 0# Then
                dblAS매출단가 = 1.0E+99
            End If

            '-- 폐기제외
            Dim s폐기여부 As String = "N"
            If b폐기여부 Then
                s폐기여부 = "Y"
            End If

            ' The command and reader come from the shared manager. Parameters are cleared because
            ' ODBC binds "?" placeholders by position, so only the values added below, in the
            ' order their placeholders appear, may be on the command.
            DatabaseManager.setodbcCmd(oCmd, oReader)
            oCmd.Parameters.Clear()
            '-- WHERE
            strWhere = ""
            '-- '0'=>실재고자료
            If strWhere <> "" Then strWhere &= " and "
            ' The filter is restricted to 자료종류 '0' rows, the real stock data, before anything else
            ' is added, so strWhere is never empty after this point.
            strWhere &= " 입출.자료종류='0'"
            ' A DateTime left at its default has year 1, so that value means "no bound". Set dates
            ' are written as culture-dependent short date text wrapped in DATE_QT.
            If 검색조건.시작일자.Year <> 1 Then
                If strWhere <> "" Then strWhere &= " and "
                strWhere &= " 입출.거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
            End If
            If 검색조건.종료일자.Year <> 1 Then
                If strWhere <> "" Then strWhere &= " and "
                strWhere &= " 입출.거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DatabaseManager.DATE_QT
            End If

            If strWhere <> "" Then strWhere &= " and "
            strWhere &= " (입출.전표종류='" & cls전표종류.AS입고 & "'"
            strWhere &= " or 입출.전표종류='" & cls전표종류.AS출고 & "'"
            strWhere &= " or 입출.전표종류='" & cls전표종류.정상품전환 & "'"
            strWhere &= " or 입출.전표종류='" & cls전표종류.AS교체 & "'"
            strWhere &= " or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
            ' Sales slips are included only when an AS ledger entry points at them through a
            ' non-zero 매출전표번호. Ordinary sales without an AS link are left out.
            strWhere &= " or (입출.전표종류='" & cls전표종류.매출 & "' and 매출.매출전표번호 is not null and 매출.매출전표번호 <> 0) "
            strWhere &= ")"

            ' Placeholder order in the final SQL is 거래처코드, then one or two search-word values,
            ' then 상품코드, matching the order of the AddWithValue calls. Moving a clause changes the
            ' binding.
            If 검색조건.거래처코드 <> "" Then
                strWhere &= " and 입출.거래처코드=?"
                oCmd.Parameters.AddWithValue("?", 검색조건.거래처코드)
            End If

            If 검색조건.검색어 <> "" Then
                If strWhere <> "" Then strWhere &= " and "
                ' The search word is matched with a surrounding % wildcard against whichever of
                ' the configured name columns exist, joined by OR inside one parenthesised group.
                With g_작업환경.m_cls거래처마스터_필드정보
                    strWhere &= "("
                    '-- 거래처명
                    If .거래처명 <> "" Then
                        strWhere &= " 거래처." & .거래처명 & " like ?"
                        oCmd.Parameters.AddWithValue("?", "%" & 검색조건.검색어 & "%")
                    End If
                    '-- 대표자명
                    If .대표자명 <> "" Then
                        If .거래처명 <> "" Then strWhere &= " or "
                        strWhere &= " 거래처." & .대표자명 & " like ?"
                        oCmd.Parameters.AddWithValue("?", "%" & 검색조건.검색어 & "%")
                    End If
                    strWhere &= ")"
                End With
            End If

            strFilter = ""
            '-- 상품코드
            If 검색조건.상품코드 <> "" Then
                If strFilter <> "" Then strFilter &= " and "
                strFilter &= " 입출.상품코드=?"
                oCmd.Parameters.AddWithValue("?", 검색조건.상품코드)
            End If
            '-- 창고번호
            If 검색조건.창고번호 <> 0 Then
                If strFilter <> "" Then strFilter &= " and "
                ' The warehouse number is an integer, so it is written into the text directly
                ' instead of being bound, and adds no parameter to the positional order.
                strFilter &= " 입출.창고번호=" & 검색조건.창고번호
            End If
            If strFilter <> "" Then
                If strWhere <> "" Then strWhere &= " and "
                strWhere &= "(" & strFilter & ")"
            End If

            '-- 폐기제외
            If strWhere <> "" Then strWhere &= " and "
            ' The filter matches exactly one disposal state: 'N' by default, or 'Y' when b폐기여부 is
            ' True, so the two states are never shown together.
            strWhere &= " 입출.폐기여부='" & s폐기여부 & "'"

            strWhere = " where " & strWhere

            '-- 거래처마스터
            With g_작업환경.m_cls거래처마스터_필드정보
                If .거래처명 <> "" Then
                    s_거래처마스터_거래처명 = ",거래처." & .거래처명 & " as 거래처명"
                    ' The customer table's column names come from configuration. When no name
                    ' column is set, an empty 거래처명 is selected so the column still exists in the
                    ' reader, and the join is kept only when the representative column is set.
                    s_거래처마스터_JOIN = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처" & " on 입출.거래처코드=거래처." & .거래처코드
                Else
                    s_거래처마스터_거래처명 = ",'' as 거래처명"
                    s_거래처마스터_JOIN = ""
                    If .대표자명 <> "" Then
                        s_거래처마스터_JOIN = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처" & " on 입출.거래처코드=거래처." & .거래처코드
                    End If
                End If
            End With

            ' Each case column carries the quantity only for its own slip kind and 0 otherwise.
            ' The 매출 column counts sales slips whose linked AS entry has 처리방법 '4' or '5', and also
            ' AS issues whose slip 합계금액 is non-zero, so one AS issue row can fill both 출고 and 매출.
            strSQL = "select 입출.거래일자, 입출.전표번호, 입출.전표종류, 입출.거래처코드" _
                & s_거래처마스터_거래처명 _
                & " , 접수.처리상태 as 접수_처리상태, 접수.처리방법 as 접수_처리방법" _
                & " , 매출.처리상태 as 매출_처리상태, 매출.처리방법 as 매출_처리방법" _
                & " , 입출.창고번호, 창고.창고명" _
                & " , (case when 입출.전표종류='" & cls전표종류.AS입고 & "' then 입출.수량 else 0 end) as 입고" _
                & " , (case when 입출.전표종류='" & cls전표종류.AS출고 & "' then 입출.수량 else 0 end) as 출고" _
                & " , (case when 입출.전표종류='" & cls전표종류.정상품전환 & "' then 입출.수량 else 0 end) as 정상품전환" _
                & " , (case when 입출.전표종류='" & cls전표종류.AS교체 & "' then 입출.수량 else 0 end) as 교체" _
                & " , (case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량 else 0 end) as 선출고" _
                & " , (case when (입출.전표종류='" & cls전표종류.매출 & "' and 매출.매출전표번호 is not null and 매출.매출전표번호 <> 0 " _
                & "           and (매출.처리방법='" & "4" & "' or 매출.처리방법='" & "5" & "'))" _
                & "       or (입출.전표종류='" & cls전표종류.AS출고 & "' and 전표.합계금액 <> 0 )" _
                & "       then 입출.수량 else 0 end) as 매출" _
                & " , 입출.단가, 입출.비고, 접수.접수번호, 입출.ID" _
                & " from " & TBLNAME_매입매출장 & " as 입출" _
                & s_거래처마스터_JOIN _
                & " left join " & cls전표.TBLNAME_전표 & " 전표 on 입출.거래일자=전표.거래일자 and 입출.전표번호=전표.전표번호" _
                & " left join " & clsAS관리대장.TBLNAME_AS관리대장 & " 접수 " _
                & "   on 입출.거래일자=접수.접수일자 and 입출.전표번호=접수.접수전표번호" _
                & " left join " & clsAS관리대장.TBLNAME_AS관리대장 & " 매출 " _
                & "   on 입출.거래일자=매출.출고일자 and 입출.전표번호=매출.매출전표번호" _
                & " left join " & clsAS관리대장.TBLNAME_AS관리대장 & " 환입 " _
                & "   on 입출.거래일자=환입.환입일자 and 입출.전표번호=환입.환입전표번호" _
                & " left join " & cls창고정보.TBLNAME_창고정보 & " 창고" _
                & "   on 입출.창고번호=창고.창고번호" _
                & strWhere
            ' The month-break logic relies on this ordering. Unsorted dates would produce extra
            ' 월계/이월 pairs and split month totals.
            strOrderby = " order by 입출.거래일자, 입출.전표번호"
            strSQL &= strOrderby

            oCmd.CommandText = strSQL
            oReader = oCmd.ExecuteReader
            ' 검색조건.n자료개수 is reset and counted only inside this branch, one per ledger row read.
            If oReader.HasRows Then
                nrowValue = 0
                r = 0
                검색조건.n자료개수 = 0
                Do Until oReader.Read = False

                    Dim v전표종류 As String = Trim(cls공통.checknull(oReader.GetValue(oReader.GetOrdinal("전표종류")), "S"))

                    검색조건.n자료개수 += 1

                    ' Rows are inserted at r and then filled, so r always points at the row being
                    ' written. Every summary row advances r and inserts the next row itself.
                    spread상품별입출고현황.ActiveSheet.AddRows(r, 1)

                    ' The first ledger row triggers the header: row 0 shows the opening AS
                    ' quantities, the running total is seeded from them, and the month subtotal
                    ' starts at zero.
                    If r = 0 Then
                        '-- 월계 라인 clear
                        spread상품별입출고현황.ActiveSheet.Rows(r).ForeColor = myCOLOR.FCOLOR_이월
                        spread상품별입출고현황.ActiveSheet.SetValue(r, 0, "")
                        spread상품별입출고현황.ActiveSheet.SetValue(r, 4, "이월")
                        With cls누계수량_이월
                            spread상품별입출고현황.ActiveSheet.Cells(r, 8).Text = cls작업환경.format_internal_qty(.AS입고)
                            spread상품별입출고현황.ActiveSheet.Cells(r, 9).Text = cls작업환경.format_internal_qty(.AS출고)
                            spread상품별입출고현황.ActiveSheet.Cells(r, 10).Text = cls작업환경.format_internal_qty(.정상품전환)
                            spread상품별입출고현황.ActiveSheet.Cells(r, 11).Text = cls작업환경.format_internal_qty(.AS입출)
                            spread상품별입출고현황.ActiveSheet.Cells(r, 12).Text = cls작업환경.format_internal_qty(.AS교체)
                            spread상품별입출고현황.ActiveSheet.Cells(r, 13).Text = cls작업환경.format_internal_qty(.AS선출고)
                            spread상품별입출고현황.ActiveSheet.Cells(r, 14).Text = cls작업환경.format_internal_qty(.AS매출)
                        End With
                        spread상품별입출고현황.ActiveSheet.SetValue(r, 1, "0")

                        '-- 첫번째 자료의 월을 Backup한다
                        r += 1
                        spread상품별입출고현황.ActiveSheet.AddRows(r, 1)

                        '-- 이월(누계)
                        cls누계수량_이월.copyto(cls누계수량_전체合)

                        '-- 월계(누계)
                        cls누계수량_월계.init()

                        ' Recording the first row's month here keeps the break test below from
                        ' firing on the first data row.
                        n_월Bk = CInt(Date.Parse(cls공통.checknull(oReader.GetValue(oReader.GetOrdinal("거래일자")), "S")).ToString("yyyyMM", System.Globalization.CultureInfo.InvariantCulture))
                    End If

                    '-- 당일누계 --------------------------------------------------------------------------------------------------------------------
                    With cls누계수량_이월sub
                        .init()
                        ' Only the field matching the row's slip kind is filled; the others stay
                        ' at zero from init. An unrecognised kind adds nothing to any total.
                        Select Case v전표종류
                            Case cls전표종류.AS입고
                                .AS입고 = cls공통.checknull(oReader.GetValue(oReader.GetOrdinal("입고")), "D")
                            Case cls전표종류.AS출고
                                .AS출고 = cls공통.checknull(oReader.GetValue(oReader.GetOrdinal("출고")), "D")
                                .AS매출 = cls공통.checknull(oReader.GetValue(oReader.GetOrdinal("매출")), "D")
                            Case cls전표종류.정상품전환
                                .정상품전환 = cls공통.checknull(oReader.GetValue(oReader.GetOrdinal("정상품전환")), "D")
                            Case cls전표종류.AS교체
                                .AS교체 = cls공통.checknull(oReader.GetValue(oReader.GetOrdinal("교체")), "D")
                            Case cls전표종류.AS선출고
                                .AS선출고 = cls공통.checknull(oReader.GetValue(oReader.GetOrdinal("선출고")), "D")
                                dblAS매출단가 = cls공통.checknull(oReader.GetValue(oReader.GetOrdinal("단가")), "D")
                            Case cls전표종류.매출
                                .AS매출 = cls공통.checknull(oReader.GetValue(oReader.GetOrdinal("매출")), "D")
                        End Select
                        ' This per-row AS balance uses the same formula as the opening balance. A
                        ' conversion of 2 gives −2, and an AS receipt of 4 gives +4.
                        .AS입출 = .AS입고 - .AS출고 - .정상품전환


                        ' The date becomes a six-digit year-month integer, so rows in the same
                        ' month of different years still differ.
                        n_월 = CInt(Date.Parse(cls공통.checknull(oReader.GetValue(oReader.GetOrdinal("거래일자")), "S")).ToString("yyyyMM", System.Globalization.CultureInfo.InvariantCulture))
                        ' A break happens when the year and month differ from the previous row's.
                        ' The subtotal row is written at the current position, so it lands above
                        ' the first row of the new month. The reset below must stay ahead of the
                        ' accumulation so the new month starts from this row.
                        If n_월Bk <> n_월 Then

                            '-- 월계 출력
                            spread상품별입출고현황.ActiveSheet.Rows(r).BackColor = myCOLOR.COLOR_월계
                            With cls누계수량_월계
                                spread상품별입출고현황.ActiveSheet.SetValue(r, 0, "")
                                spread상품별입출고현황.ActiveSheet.SetValue(r, 4, "월계")
                                spread상품별입출고현황.ActiveSheet.Cells(r, 8).Text = cls작업환경.format_internal_qty(.AS입고)
                                spread상품별입출고현황.ActiveSheet.Cells(r, 9).Text = cls작업환경.format_internal_qty(.AS출고)
                                spread상품별입출고현황.ActiveSheet.Cells(r, 10).Text = cls작업환경.format_internal_qty(.정상품전환)
                                spread상품별입출고현황.ActiveSheet.Cells(r, 11).Text = cls작업환경.format_internal_qty(.AS입출)
                                spread상품별입출고현황.ActiveSheet.Cells(r, 12).Text = cls작업환경.format_internal_qty(.AS교체)
                                spread상품별입출고현황.ActiveSheet.Cells(r, 13).Text = cls작업환경.format_internal_qty(.AS선출고)
                                spread상품별입출고현황.ActiveSheet.Cells(r, 14).Text = cls작업환경.format_internal_qty(.AS매출)
                            End With
                            spread상품별입출고현황.ActiveSheet.SetValue(r, 1, "0")

                            r += 1
                            spread상품별입출고현황.ActiveSheet.AddRows(r, 1)

                            '-- 이월
                            spread상품별입출고현황.ActiveSheet.Rows(r).ForeColor = myCOLOR.FCOLOR_이월
                            ' The running total covers every row before the new month, so the 이월
                            ' row shows the balance at the month change.
                            With cls누계수량_전체合
                                spread상품별입출고현황.ActiveSheet.SetValue(r, 0, "")
                                spread상품별입출고현황.ActiveSheet.SetValue(r, 4, "이월")
                                spread상품별입출고현황.ActiveSheet.Cells(r, 8).Text = cls작업환경.format_internal_qty(.AS입고)
                                spread상품별입출고현황.ActiveSheet.Cells(r, 9).Text = cls작업환경.format_internal_qty(.AS출고)
                                spread상품별입출고현황.ActiveSheet.Cells(r, 10).Text = cls작업환경.format_internal_qty(.정상품전환)
                                spread상품별입출고현황.ActiveSheet.Cells(r, 11).Text = cls작업환경.format_internal_qty(.AS입출)
                                spread상품별입출고현황.ActiveSheet.Cells(r, 12).Text = cls작업환경.format_internal_qty(.AS교체)
                                spread상품별입출고현황.ActiveSheet.Cells(r, 13).Text = cls작업환경.format_internal_qty(.AS선출고)
                                spread상품별입출고현황.ActiveSheet.Cells(r, 14).Text = cls작업환경.format_internal_qty(.AS매출)
                            End With
                            spread상품별입출고현황.ActiveSheet.SetValue(r, 1, "0")

                            r += 1
                            spread상품별입출고현황.ActiveSheet.AddRows(r, 1)

                            ' The month subtotal is written and cleared before this row is added,
                            ' so this row opens the new month's subtotal.
                            n_월Bk = n_월
                            '-- 월계를 0로 초기화
                            cls누계수량_월계.init()
                        End If

                        '-- 월계(누계)
                        With cls누계수량_월계
                            ' Each row's quantities are added to both the month subtotal and the
                            ' running total. The running total therefore always equals the opening
                            ' balance plus every row read so far, including this one.
                            .AS입고 += cls누계수량_이월sub.AS입고
                            .AS출고 += cls누계수량_이월sub.AS출고
                            .정상품전환 += cls누계수량_이월sub.정상품전환
                            .AS입출 += cls누계수량_이월sub.AS입출
                            .AS교체 += cls누계수량_이월sub.AS교체
                            .AS선출고 += cls누계수량_이월sub.AS선출고
                            .AS매출 += cls누계수량_이월sub.AS매출
                        End With

                        '-- 이월 + 월계
                        With cls누계수량_전체合
                            .AS입고 += cls누계수량_이월sub.AS입고
                            .AS출고 += cls누계수량_이월sub.AS출고
                            .정상품전환 += cls누계수량_이월sub.정상품전환
                            .AS입출 += cls누계수량_이월sub.AS입출
                            .AS교체 += cls누계수량_이월sub.AS교체
                            .AS선출고 += cls누계수량_이월sub.AS선출고
                            .AS매출 += cls누계수량_이월sub.AS매출
                        End With
                    End With

                    '-- 라인
                    For i = 0 To COL_COUNT - 1
                        strValue = ""
                        Select Case i
                            Case 0      '-- [0]:"일자",
                                ' Dates are re-read and reformatted as short date text. An empty
                                ' value leaves the cell blank instead of failing in Date.Parse.
                                strValue = Trim(cls공통.checknull(oReader.GetValue(oReader.GetOrdinal(strFieldsArray(i))), "S"))
                                If strValue <> "" Then
                                    strValue = Date.Parse(strValue).ToShortDateString
                                End If
                            Case 4      '-- [1]:"거래처",
                                ' Entries under the stock-adjustment customer code show the fixed
                                ' adjustment name instead of the joined customer name, which may
                                ' be missing for that code.
                                If cls공통.checknull(oReader("거래처코드"), "S") = 거래처코드_재고조정 Then
                                    strValue = 거래처명_재고조정
                                Else
                                    strValue = cls공통.checknull(oReader("거래처명"), "S")
                                End If
                            Case 2      '-- [2]:전표종류
                                strValue = Trim(cls공통.checknull(oReader("전표종류"), "S"))
                                ' Code columns are shown as "name=code", for example the slip kind
                                ' name, then "=", then the trimmed code.
                                strValue = cls전표.get전표종류명(strValue) & "=" & strValue
                            Case 5      '-- [3]:처리상태
                                ' Status and method come from the 접수 join for AS receipts and
                                ' issues, and from the 매출 join for sales. Other slip kinds leave
                                ' the cell blank, and a blank code skips the name lookup.
                                Select Case Trim(cls공통.checknull(oReader("전표종류"), "S"))
                                    Case cls전표종류.AS입고, cls전표종류.AS출고
                                        strValue = Trim(cls공통.checknull(oReader("접수_처리상태"), "S"))
                                    Case cls전표종류.매출
                                        strValue = Trim(cls공통.checknull(oReader("매출_처리상태"), "S"))
                                End Select
                                If strValue <> "" Then
                                    strValue = clsAS처리상태.get명칭(strValue) & "=" & strValue
                                End If
                            Case 6      '-- [4]:처리방법
                                Select Case Trim(cls공통.checknull(oReader("전표종류"), "S"))
                                    Case cls전표종류.AS입고, cls전표종류.AS출고
                                        strValue = Trim(cls공통.checknull(oReader("접수_처리방법"), "S"))
                                    Case cls전표종류.매출
                                        strValue = Trim(cls공통.checknull(oReader("매출_처리방법"), "S"))
                                End Select
                                If strValue <> "" Then
                                    strValue = clsAS처리방법.get명칭(strValue) & "=" & strValue
                                End If
                            Case 7      '-- [5]:"창고번호",
                                strValue = cls공통.checknull(oReader("창고명"), "S") _
                                    & "=" & cls공통.checknull(oReader("창고번호"), "S")
                            ' Per-row quantity cells are left blank when the value is zero, so
                            ' only the column for the row's own slip kind normally shows a number.
                            Case 8, 9, 10, 12, 13, 14
                                '-- [6]:"입고", "출고", "정상품전환", "AS교체", "AS선출고", "AS매출"
                                nrowValue = cls공통.checknull(oReader(strFieldsArray(i)), "D")
                                If nrowValue <> 0 Then
                                    strValue = cls작업환경.format_internal_qty(nrowValue)
                                End If
                            ' Column 11 shows the running AS balance after this row, not the row's
                            ' own amount. With an opening AS입출 of 5, a receipt of 2 shows 7, and a
                            ' following issue of 1 shows 6.
                            Case 11     '-- "AS입출",
                                nrowValue = cls누계수량_전체合.AS입출
                                strValue = cls작업환경.format_internal_qty(nrowValue)
                            Case Else
                                ' A column with no configured field name stays blank.
                                If strFieldsArray(i) <> "" Then
                                    strValue = cls공통.checknull(oReader.GetValue(oReader.GetOrdinal(strFieldsArray(i))), "S")
                                End If
                        End Select
                        spread상품별입출고현황.ActiveSheet.Cells(r, i).Text = strValue
                    Next

                    r += 1
                Loop

                '-- 월계
                spread상품별입출고현황.ActiveSheet.AddRows(r, 1)
                spread상품별입출고현황.ActiveSheet.Rows(r).BackColor = myCOLOR.COLOR_월계
                spread상품별입출고현황.ActiveSheet.SetValue(r, 0, "")
                spread상품별입출고현황.ActiveSheet.SetValue(r, 4, "월계")
                With cls누계수량_월계
                    spread상품별입출고현황.ActiveSheet.Cells(r, 8).Text = cls작업환경.format_internal_qty(.AS입고)
                    spread상품별입출고현황.ActiveSheet.Cells(r, 9).Text = cls작업환경.format_internal_qty(.AS출고)
                    spread상품별입출고현황.ActiveSheet.Cells(r, 10).Text = cls작업환경.format_internal_qty(.정상품전환)
                    spread상품별입출고현황.ActiveSheet.Cells(r, 11).Text = cls작업환경.format_internal_qty(.AS입출)
                    spread상품별입출고현황.ActiveSheet.Cells(r, 12).Text = cls작업환경.format_internal_qty(.AS교체)
                    spread상품별입출고현황.ActiveSheet.Cells(r, 13).Text = cls작업환경.format_internal_qty(.AS선출고)
                    spread상품별입출고현황.ActiveSheet.Cells(r, 14).Text = cls작업환경.format_internal_qty(.AS매출)
                    spread상품별입출고현황.ActiveSheet.SetValue(r, 1, "0")

                    r += 1
                End With

                '-- 누계
                spread상품별입출고현황.ActiveSheet.AddRows(r, 1)
                spread상품별입출고현황.ActiveSheet.Rows(r).BackColor = myCOLOR.COLOR_누계
                With cls누계수량_전체合
                    spread상품별입출고현황.ActiveSheet.SetValue(r, 0, "")
                    spread상품별입출고현황.ActiveSheet.SetValue(r, 4, "누계")
                    spread상품별입출고현황.ActiveSheet.Cells(r, 8).Text = cls작업환경.format_internal_qty(.AS입고)
                    spread상품별입출고현황.ActiveSheet.Cells(r, 9).Text = cls작업환경.format_internal_qty(.AS출고)
                    spread상품별입출고현황.ActiveSheet.Cells(r, 10).Text = cls작업환경.format_internal_qty(.정상품전환)
                    spread상품별입출고현황.ActiveSheet.Cells(r, 11).Text = cls작업환경.format_internal_qty(.AS입출)
                    spread상품별입출고현황.ActiveSheet.Cells(r, 12).Text = cls작업환경.format_internal_qty(.AS교체)
                    spread상품별입출고현황.ActiveSheet.Cells(r, 13).Text = cls작업환경.format_internal_qty(.AS선출고)
                    spread상품별입출고현황.ActiveSheet.Cells(r, 14).Text = cls작업환경.format_internal_qty(.AS매출)
                    spread상품별입출고현황.ActiveSheet.SetValue(r, 1, "0")

                    r += 1
                End With

            End If
            ' The reader is closed on the normal path only. The reset below then releases the
            ' command and reader on that path as well.
            oReader.Close()
        Catch ex As Exception
            ' The error is rethrown with the full exception text as the message, so callers see an
            ' exception and never a False from this path.
            functionReturnValue = False
            Call DatabaseManager.resetodbcCmd(oCmd, oReader)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(oCmd, oReader)

        Return functionReturnValue
    End Function

End Class
