''' <summary>
''' Builds three daily voucher reports on FarPoint spreadsheets from ODBC queries over the voucher
''' table. They are a voucher journal with separate VAT, freight and item rows, a variant that joins
''' item lines into its main query and can also write a CSV file, and a cash journal with day, month
''' and range totals. Each public loader assembles a WHERE clause (date range, optional voucher
''' type, optional customer exclusion in the voucher loaders, optional LIKE search, discard flag),
''' puts a SELECT with joins chosen from the g_작업환경 field mappings in front of it, fills a DataSet,
''' and walks the rows in date and voucher-number order. While walking, it carries a running cash
''' balance seeded from cls계정일계.get집계잔액 and adds per-type totals into the caller's cls전표검색조건, which
''' it resets with initResult first. Each row is handed to a private setRowValueSpread… helper that
''' maps the names in strFieldsArray to cell text, so strFieldsArray must list at least COL_COUNT
''' names in sheet column order.
''' </summary>
Module 일월보고서
    ''' <summary>
    ''' Writes one sheet row for a voucher of the journal. For each of the first COL_COUNT entries
    ''' of strFieldsArray it picks a value, either read from drow or taken from the preformatted
    ''' strings the caller passes, and puts it in the cell at the same column index. The caller must
    ''' reserve or insert the target row before calling; str구분 and str현금잔액 receive whatever the
    ''' caller computed for that row.
    ''' </summary>
    Private Sub setRowValueSpread전표일보(ByRef drow As System.Data.DataRow,
                                  ByRef spread전표일보 As FarPoint.Win.Spread.FpSpread,
                                  ByVal strFieldsArray() As String,
                                  ByVal COL_COUNT As Integer,
                                  ByVal row As Integer,
                                  ByVal str상대계정코드 As String,
                                  ByVal str적요 As String,
                                  ByVal str수량 As String,
                                  ByVal str단가 As String,
                                  ByVal str금액 As String,
                                  ByVal str결제금액 As String,
                                  ByVal str구분 As String,
                                  ByVal str현금잔액 As String)
        Dim i As Integer
        Dim strValue As String
        Dim dateTmp As Date

        ' Sheet column i always corresponds to strFieldsArray(i), so the array order defines the
        ' layout; any name not handled by a specific Case falls through to Case Else.
        For i = 0 To COL_COUNT - 1
            strValue = ""

            Select Case strFieldsArray(i)
                Case "거래일자"
                    ' Parsing and re-rendering normalises the stored date text to the current
                    ' culture's short date form, so every row shows the same format. An empty
                    ' value skips parsing, and text Date.Parse cannot read throws, which ends the
                    ' caller's report through its Catch.
                    strValue = cls공통.checknull(drow(strFieldsArray(i)), "S")
                    If strValue <> "" Then
                        dateTmp = Date.Parse(strValue)
                        strValue = dateTmp.ToShortDateString
                    End If
                Case "전표번호"
                    strValue = cls공통.checknull(drow(strFieldsArray(i)), "N")
                Case "전표종류" ' cls전표종류명 모듈은 직접 변환
                    ' The cell holds the type name joined to the raw type code with "=". A voucher
                    ' that carries any 상대계정코드 is shown as the 대체 name and code instead, whatever
                    ' type it is stored with.
                    strValue = cls전표.get전표종류명(cls공통.checknull(drow(strFieldsArray(i)), "S")) & "=" & cls공통.checknull(drow(strFieldsArray(i)), "S")
                    If str상대계정코드 <> "" Then
                        strValue = cls전표종류명.대체 & "=" & cls전표종류.대체
                    End If
                Case "거래처명"
                    ' Name and code are joined with "=" in the same way, so both 거래처명 and 거래처코드
                    ' must be columns of the result; the loaders alias the mapped customer-name
                    ' column to 거래처명 for this lookup.
                    strValue = cls공통.checknull(drow("거래처명"), "S") & "=" & cls공통.checknull(drow("거래처코드"), "S")
                Case "긴급전화"
                    strValue = cls공통.checknull(drow(strFieldsArray(i)), "S")
                    ' When 긴급전화 is empty the 전화 value is shown instead, which is why the loader
                    ' selects a 전화 column, mapped or as an empty literal, whenever the customer
                    ' name column is mapped.
                    If strValue = "" Then
                        strValue = cls공통.checknull(drow("전화"), "S")
                    End If
                ' These seven columns are not read from drow. The caller supplies them already
                ' formatted, so the VAT, freight and item rows can reuse the voucher's data row
                ' while showing their own text and amounts.
                Case "적요"
                    strValue = str적요
                Case "수량"
                    strValue = str수량
                Case "단가"
                    strValue = str단가
                Case "금액"
                    strValue = str금액
                Case "결제금액"
                    strValue = str결제금액
                Case "구분"
                    strValue = str구분
                Case "현금잔액"
                    strValue = str현금잔액
                Case Else
                    ' Any other non-empty name is read from drow by that column name. An empty
                    ' entry leaves the column blank, and a name that is not a column of the query
                    ' result makes the DataRow indexer throw.
                    If strFieldsArray(i) <> "" Then
                        strValue = cls공통.checknull(drow(strFieldsArray(i)), "S")
                    End If
            End Select

            ' Only non-empty values are written, so a column whose value resolves to empty keeps
            ' whatever text its cell already had.
            If strValue <> "" Then
                spread전표일보.ActiveSheet.Cells(row, i).Text = strValue
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Fills spread전표일보 with the voucher journal for the date range in 검색조건 and returns True, or
    ''' False after showing the exception. For each voucher, in date and number order, it updates
    ''' the running cash balance and the totals in 검색조건, then writes the voucher row and any VAT and
    ''' freight rows. For goods-related types it runs a second query per voucher and adds one row
    ''' for each item line. Six summary rows close the sheet.
    ''' </summary>
    Public Function loadSpread전표일보(ByRef spread전표일보 As FarPoint.Win.Spread.FpSpread,
                                  ByVal strFieldsArray() As String,
                                  ByVal COL_COUNT As Integer,
                                  ByRef 검색조건 As cls전표검색조건,
                                  ByRef lb자료개수 As System.Windows.Forms.Label,
                                  Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim bResult As Boolean = True
        Dim i As Integer

        Dim strSQL As String
        Dim DelYN As String

        Dim strSelect상품 As String
        Dim strOn_상품 As String

        Dim strSelect거래처 As String
        Dim strFrom_거래처 As String
        Dim strLike As String

        Dim p공급가액 As Double
        Dim p부가세 As Double
        Dim p운반비 As Double

        Dim p합계금액 As Double
        Dim p외상금액 As Double
        Dim p현금금액 As Double
        Dim p은행금액 As Double
        Dim p카드금액 As Double
        Dim p어음금액 As Double

        Dim oDa As New System.Data.Odbc.OdbcDataAdapter
        Dim oDS As New DataSet

        Dim oCmd As System.Data.Odbc.OdbcCommand
        Dim rowT As DataRow

        Dim i설정마지막행 As Integer
        Dim i설정행 As Integer

        Dim str거래일자 As String
        Dim dateTmp As Date
        Dim str전표종류 As String
        Dim str계정코드 As String
        Dim str상대계정코드 As String
        Dim val상대계정금액 As Double

        Dim str수량 As String
        Dim str적요 As String
        Dim str단가 As String
        Dim str금액 As String
        Dim str결제금액 As String
        Dim str합계금액 As String
        Dim n합계금액 As Double

        Dim str계좌계정코드 As String

        Dim str계산전표종류 As String

        Dim cls월계 As cls계정일계
        Dim str현금잔액 As String

        Dim lineborder As FarPoint.Win.LineBorderFactory

        Dim n전일현금잔액 As Double

        Try
            ' 폐기여부 is matched exactly, so the report shows either only active vouchers ('N') or
            ' only discarded ones ('Y'), never both.
            DelYN = "N"
            If b폐기여부 = True Then DelYN = "Y"

            ' Setting RowCount to 0 discards the previous report. The sheet stays disabled,
            ' showing a wait cursor, until the end of the method, whether it succeeds or fails.
            spread전표일보.Enabled = False
            spread전표일보.ActiveSheet.RowCount = 0

            spread전표일보.Refresh()
            spread전표일보.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' ODBC parameters are positional: each ? binds to the parameter added at the same
            ' position. The AddWithValue calls below must therefore run in the same order as the
            ' placeholders they fill.
            oCmd = g_odbcConnection.CreateCommand

            strSQL = ""

            ' The dates are inlined as literals rather than bound, formatted in the current
            ' culture's short date form and wrapped in DATE_QT. The range includes both end dates.
            strSQL = strSQL & " 전표.거래일자 >=" & DATE_QT & 검색조건.거래일자.ToShortDateString & DATE_QT
            strSQL = strSQL & " AND 전표.거래일자 <=" & DATE_QT & 검색조건.종료일자.ToShortDateString & DATE_QT
            ' An empty type or "0" means all types, so no filter and no parameter are added. When
            ' present, this parameter is added first because its placeholder comes before the
            ' search placeholders.
            If 검색조건.전표종류 <> "" And 검색조건.전표종류 <> "0" Then
                If strSQL <> "" Then
                    strSQL = strSQL & " and "
                End If
                strSQL = strSQL & " 전표.전표종류=?"
                oCmd.Parameters.AddWithValue("전표종류", 검색조건.전표종류)
            End If
            ' Excludes the vouchers of three customer codes held in cls작업환경; the codes are inlined
            ' inside quotes rather than bound.
            If 검색조건.b연동몰매출미포함 = True Then
                If strSQL <> "" Then
                    strSQL = strSQL & " and "
                End If
                strSQL = strSQL & " 전표.거래처코드 <> '" & cls작업환경.다나와_거래처코드 & "'"
                strSQL = strSQL & " and 전표.거래처코드 <> '" & cls작업환경.에누리_거래처코드 & "'"
                strSQL = strSQL & " and 전표.거래처코드 <> '" & cls작업환경.G마켓_거래처코드 & "'"
            End If

            ' The search term is matched as a substring in five voucher and account columns. When
            ' the customer master is separate and its name column is mapped, the customer name is
            ' searched as well.
            If 검색조건.str검색어 <> "" Then
                If strSQL <> "" Then
                    strSQL = strSQL & " and "
                End If
                strLike = "%" & 검색조건.str검색어 & "%"
                ' strSelect거래처 is assigned only inside this branch. Otherwise it is still Nothing,
                ' which concatenates as an empty string, so no sixth placeholder appears.
                If g_작업환경.DB분리여부_거래처마스터 = True Then
                    With g_작업환경.m_cls거래처마스터_필드정보
                        If .거래처명 <> "" Then
                            strSelect거래처 = " or 거래처." & .거래처명 & " like ?"
                        Else
                            strSelect거래처 = ""
                        End If
                    End With
                End If

                ' The clause has five placeholders, plus one more when strSelect거래처 is non-empty.
                ' These match the five fixed parameters and the conditional 검색어6; the names given
                ' to AddWithValue play no part in binding.
                strSQL = strSQL & " ( 전표.계정코드 like ?" _
                        & " or 전표.적요 like ?" _
                        & " or 전표.거래처코드 like ?" _
                        & " or 전표.비고 like ?" _
                        & " or 계정.계정명 like ?" _
                        & strSelect거래처 _
                        & ")"
                For nParam As Integer = 1 To 5
                    oCmd.Parameters.AddWithValue("검색어" & nParam, strLike)
                Next
                If strSelect거래처 <> "" Then
                    oCmd.Parameters.AddWithValue("검색어6", strLike)
                End If
            End If
            ' strSQL already holds the date range here, so this test and the one that adds "where"
            ' always succeed.
            If strSQL <> "" Then
                strSQL = strSQL & " and "
            End If
            strSQL = strSQL & " 전표.폐기여부='" & DelYN & "'"

            If strSQL <> "" Then
                strSQL = " where " & strSQL
            End If

            ' strSelect거래처 was used for the search clause and is reused for the select list, so it
            ' is reset before being rebuilt.
            strSelect거래처 = ""
            strFrom_거래처 = ""

            ' When the customer-name column is mapped, the query selects the name plus 사업자번호,
            ' 긴급전화, 전화 and 주소 under their standard names and joins the master on the mapped code
            ' column. An unmapped field is selected as an empty literal, so later lookups by that
            ' column name still find a column.
            With g_작업환경.m_cls거래처마스터_필드정보
                If .거래처명 <> "" Then
                    strSelect거래처 = ", 거래처." & .거래처명 & " as 거래처명"
                    If .사업자번호 <> "" Then
                        strSelect거래처 = strSelect거래처 & ", 거래처." & .사업자번호
                        ' The alias is added only when the mapped column name differs from the
                        ' standard name, because a same-named column already comes back under that
                        ' name. For example, a mapping of 사업자번호 itself yields ", 거래처.사업자번호" with
                        ' no AS.
                        If .사업자번호 <> "사업자번호" Then
                            strSelect거래처 = strSelect거래처 & " AS 사업자번호"
                        End If
                    Else
                        strSelect거래처 = strSelect거래처 & ", '' AS 사업자번호"
                    End If
                    If .긴급전화 <> "" Then
                        strSelect거래처 = strSelect거래처 & ", 거래처." & .긴급전화
                        If .긴급전화 <> "긴급전화" Then
                            strSelect거래처 = strSelect거래처 & " AS 긴급전화"
                        End If
                    Else
                        strSelect거래처 = strSelect거래처 & ", '' AS 긴급전화"
                    End If

                    If .전화 <> "" Then
                        strSelect거래처 = strSelect거래처 & ", 거래처." & .전화
                        If .전화 <> "전화" Then
                            strSelect거래처 = strSelect거래처 & " AS 전화"
                        End If
                    Else
                        strSelect거래처 = strSelect거래처 & ", '' AS 전화"
                    End If

                    If .주소 <> "" Then
                        strSelect거래처 = strSelect거래처 & ", 거래처." & .주소
                        If .주소 <> "주소" Then
                            strSelect거래처 = strSelect거래처 & " AS 주소"
                        End If
                    Else
                        strSelect거래처 = strSelect거래처 & ", '' AS 주소"
                    End If

                    ' A left join keeps vouchers whose customer code has no match in the master;
                    ' their customer columns come back null.
                    strFrom_거래처 = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on " _
                                    & "전표.거래처코드=거래처." & .거래처코드
                Else
                    ' Without a mapped name column no master join is made, and 거래처명 is an empty
                    ' literal; the other customer columns are not selected.
                    strSelect거래처 = ",'' as 거래처명"
                End If
            End With

            ' The finished WHERE clause is set aside so that strSQL can be rebuilt as the SELECT
            ' text and the clause appended after the joins.
            str계산전표종류 = strSQL
            ' strSelect상품 has not been assigned before this first query, so it adds nothing.
            ' 종류.계정코드, the account code of the bank account's deposit type, becomes 계좌계정코드, which
            ' the cash rules test against 보통예금 and 당좌예금.
            strSQL = "select " & strSelect상품 & " 전표.*, 계정.계정명, 종류.계정코드 AS 계좌계정코드" & strSelect거래처
            strSQL = strSQL & " from " & cls전표.TBLNAME_전표 & " 전표"

            strSQL = strSQL & " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on 전표.계정코드=계정.계정코드"

            ' Only bank accounts with 폐기여부 'N' join. A voucher on a discarded account therefore
            ' gets a null 계좌계정코드, and its 은행금액 never matches the deposit-account cases.
            strSQL = strSQL & " LEFT JOIN " & cls은행계좌.TBLNAME_은행계좌 & " AS 계좌 ON 전표.계좌번호=계좌.계좌번호 AND 계좌.폐기여부='N'"
            strSQL = strSQL & " LEFT JOIN " & cls예금종류.TBLNAME_예금종류 & " AS 종류 ON 계좌.예금종류=종류.예금종류"

            strSQL = strSQL & strFrom_거래처

            strSQL = strSQL & str계산전표종류

            ' This ordering is required: the running balance and the inserted detail rows are
            ' produced in one pass, so each voucher must come after every voucher that precedes
            ' it.
            strSQL = strSQL & " order by 전표.거래일자, 전표.전표번호"


            oCmd.CommandText = strSQL
            oDa.SelectCommand = oCmd

            ' Fill appends to the named table, so the DataSet is cleared first; the loop then
            ' reads the table 전표일보 by name.
            oDS.Clear()
            oDa.Fill(oDS, "전표일보")

            With 검색조건
                ' initResult runs before any accumulation so that the totals in 검색조건 cover only
                ' this query. The caller can read n전표개수 and the d… totals from 검색조건 afterwards.
                .initResult()
                .n전표개수 = oDS.Tables("전표일보").Rows.Count
            End With

            cls월계 = New cls계정일계("")

            lineborder = New FarPoint.Win.LineBorderFactory

            ' The opening balance is the aggregate of the "현금및현금성자산" group at the start date,
            ' which the call writes into n전일현금잔액; if the call reports failure, the balance starts
            ' at 0. From here on, n전일현금잔액 is the running balance.
            If cls월계.get집계잔액("현금및현금성자산", "그룹", 검색조건.거래일자, n전일현금잔액, False) = False Then
                n전일현금잔액 = 0
            End If

            i설정행 = 0
            ' The sheet is pre-sized to four rows per voucher. The opening row and each voucher's
            ' main row are written into these rows by index. Every VAT, freight, item and summary
            ' row is inserted with AddRows at the current position, which pushes the remaining
            ' pre-sized rows down.
            i설정마지막행 = oDS.Tables("전표일보").Rows.Count
            spread전표일보.ActiveSheet.RowCount = i설정마지막행 * 4

            For i = 0 To i설정마지막행 - 1
                ' Shows the 1-based number of the voucher being processed; Refresh repaints the
                ' label while this synchronous loop holds the UI thread.
                lb자료개수.Text = Format(i + 1, "#,##0")
                lb자료개수.Refresh()

                rowT = oDS.Tables("전표일보").Rows(i)

                ' Normalises the date to the short date form; str거래일자 is inlined into the item
                ' query later. An empty or unreadable date throws here and ends the whole report.
                str거래일자 = Trim(cls공통.checknull(rowT("거래일자"), "S"))
                dateTmp = Date.Parse(str거래일자)
                str거래일자 = dateTmp.ToShortDateString

                str전표종류 = Trim(cls공통.checknull(rowT("전표종류"), "S"))
                str계정코드 = Trim(cls공통.checknull(rowT("계정코드"), "S"))

                str상대계정코드 = Trim(cls공통.checknull(rowT("상대계정코드"), "S"))
                val상대계정금액 = Trim(cls공통.checknull(rowT("상대계정금액"), "D"))

                ' Each amount is read in "D" mode and trimmed, and the resulting string is
                ' converted implicitly to Double on assignment.
                p공급가액 = Trim(cls공통.checknull(rowT("공급가액"), "D"))
                p부가세 = Trim(cls공통.checknull(rowT("부가세"), "D"))
                p합계금액 = Trim(cls공통.checknull(rowT("합계금액"), "D"))
                p운반비 = Trim(cls공통.checknull(rowT("운반비"), "D"))
                p외상금액 = Trim(cls공통.checknull(rowT("외상금액"), "D"))
                p현금금액 = Trim(cls공통.checknull(rowT("현금금액"), "D"))
                p은행금액 = Trim(cls공통.checknull(rowT("은행금액"), "D"))
                ' 계좌계정코드 comes from the active bank-account join and decides whether 은행금액 counts
                ' toward cash in the rules below.
                str계좌계정코드 = Trim(cls공통.checknull(rowT("계좌계정코드"), "S"))
                p카드금액 = Trim(cls공통.checknull(rowT("카드금액"), "D"))
                p어음금액 = Trim(cls공통.checknull(rowT("어음금액"), "D"))

                ' 거래일자 중 첫번째 행에는 당일 이전 금액을 표시
                If i = 0 Then
                    ' Only the first voucher gets an opening row, holding the balance before the
                    ' range. With no vouchers the loop never runs, so no opening row is written.
                    spread전표일보.ActiveSheet.Rows(i설정행).Border = lineborder.CreateLineBorder(Color.Blue, 1, False, False, False, True)
                    spread전표일보.ActiveSheet.Rows(i설정행).ForeColor = myCOLOR.FCOLOR_이월
                    spread전표일보.ActiveSheet.Cells(i설정행, 5).Text = "전일 현금잔액"
                    spread전표일보.ActiveSheet.Cells(i설정행, 8).Text = cls작업환경.format_internal(n전일현금잔액)
                    i설정행 = i설정행 + 1
                End If

                ' Begin ---------------------------------------------
                ' 현금잔액계산
                Select Case str전표종류
                    ' Cash rule for inflow types. Cash is added, the bank amount is added when the
                    ' account's deposit type is 보통예금 or 당좌예금, and the bank amount is subtracted
                    ' again when the voucher's own account is 현금. E.g. 현금금액 10,000 plus 은행금액 5,000
                    ' on a 보통예금 account adds 15,000, but 은행금액 5,000 on such an account with 계정코드
                    ' 현금 adds 5,000 − 5,000 = 0.
                    Case cls전표종류.입금, cls전표종류.매출, cls전표종류.AS선출고
                        n전일현금잔액 = n전일현금잔액 + p현금금액
                        Select Case str계좌계정코드
                            Case cls계정코드.보통예금, cls계정코드.당좌예금
                                n전일현금잔액 = n전일현금잔액 + p은행금액
                        End Select
                        If str계정코드 = cls계정코드.현금 Then
                            n전일현금잔액 = n전일현금잔액 - p은행금액
                        End If

                    ' Outflow types mirror the inflow rule with the signs reversed: 현금금액 3,000
                    ' plus 은행금액 2,000 from a 당좌예금 account subtract 5,000. Types outside both cases
                    ' leave the balance unchanged.
                    Case cls전표종류.출금, cls전표종류.매입
                        n전일현금잔액 = n전일현금잔액 - p현금금액
                        Select Case str계좌계정코드
                            Case cls계정코드.보통예금, cls계정코드.당좌예금
                                n전일현금잔액 = n전일현금잔액 - p은행금액
                        End Select
                        If str계정코드 = cls계정코드.현금 Then
                            n전일현금잔액 = n전일현금잔액 + p은행금액
                        End If
                End Select
                ' End ---------------------------------------------

                ' Begin ---------------------------------------------
                ' 전표번호별 현금잔액계산
                Select Case str전표종류
                    ' 결제수단
                    ' 현금
                    ' 당좌예금
                    ' 보통예금
                    ' 어음
                    ' 카드

                    Case cls전표종류.입금

                        ' The same three conditions feed the gross totals in 검색조건 instead of a net
                        ' balance. For 입금, the bank amount that was subtracted from the balance
                        ' for a 현금 account is added to d현금지출 rather than taken off d현금수입.
                        With 검색조건
                            .d현금수입 = .d현금수입 + p현금금액

                            Select Case str계좌계정코드
                                Case cls계정코드.보통예금, cls계정코드.당좌예금
                                    .d현금수입 = .d현금수입 + p은행금액
                            End Select

                            If str계정코드 = cls계정코드.현금 Then
                                .d현금지출 = .d현금지출 + p은행금액
                            End If
                        End With

                    Case cls전표종류.출금
                        With 검색조건


                            ' 출금 mirrors 입금 in the opposite direction, and its VAT is also added
                            ' to d부가세대급금.
                            .d현금지출 = .d현금지출 + p현금금액

                            Select Case str계좌계정코드
                                Case cls계정코드.보통예금, cls계정코드.당좌예금
                                    .d현금지출 = .d현금지출 + p은행금액
                            End Select

                            .d부가세대급금 = .d부가세대급금 + p부가세

                            If str계정코드 = cls계정코드.현금 Then
                                .d현금수입 = .d현금수입 + p은행금액
                            End If
                        End With

                    Case cls전표종류.매입

                        With 검색조건
                            ' 매입 adds 공급가액 to d매입금액 and its VAT and freight to d부가세대급금 and d운반비.
                            ' Unlike 출금 it has no 현금-account adjustment here, although the balance
                            ' rule above applies one.
                            .d매입금액 = .d매입금액 + p공급가액
                            .d현금지출 = .d현금지출 + p현금금액

                            Select Case str계좌계정코드
                                Case cls계정코드.보통예금, cls계정코드.당좌예금
                                    .d현금지출 = .d현금지출 + p은행금액
                            End Select

                            .d부가세대급금 = .d부가세대급금 + p부가세
                            .d운반비 = .d운반비 + p운반비
                        End With

                    Case cls전표종류.매출, cls전표종류.AS선출고
                        With 검색조건
                            ' 매출 and AS선출고 add 공급가액 to d매출금액, VAT to d부가세예수금 and freight to
                            ' d운반비예수금, with cash and deposit-account bank amounts going to d현금수입.
                            .d매출금액 = .d매출금액 + p공급가액
                            .d현금수입 = .d현금수입 + p현금금액

                            Select Case str계좌계정코드
                                Case cls계정코드.보통예금, cls계정코드.당좌예금
                                    .d현금수입 = .d현금수입 + p은행금액
                            End Select

                            .d부가세예수금 = .d부가세예수금 + p부가세
                            .d운반비예수금 = .d운반비예수금 + p운반비
                        End With

                End Select
                ' End ---------------------------------------------

                ' 적요/수량/단가/금액 표시
                str적요 = Trim(cls공통.checknull(rowT("적요"), "S"))
                ' The main row leaves 수량 and 단가 blank and shows 공급가액 as its amount; VAT and
                ' freight get their own rows when non-zero.
                str수량 = ""
                str단가 = ""
                str금액 = cls작업환경.format_internal(p공급가액)

                ' The paid total adds the four settled means and leaves out 외상금액: 현금 10,000 + 카드
                ' 5,000 with 외상 3,000 gives 15,000.
                n합계금액 = p현금금액 + p은행금액 + p카드금액 + p어음금액

                str합계금액 = cls작업환경.format_internal(n합계금액)
                ' The method code joins one letter per non-zero amount with "+" in a fixed order,
                ' e.g. cash plus credit gives "현+외". The call below passes str합계금액 in the helper's
                ' 결제금액 slot and this code in its 구분 slot.
                str결제금액 = ""

                If p현금금액 <> 0 Then
                    If str결제금액 <> "" Then str결제금액 = str결제금액 & "+"
                    str결제금액 = str결제금액 & "현"
                End If
                If p은행금액 <> 0 Then
                    If str결제금액 <> "" Then str결제금액 = str결제금액 & "+"
                    str결제금액 = str결제금액 & "은"
                End If
                If p카드금액 <> 0 Then
                    If str결제금액 <> "" Then str결제금액 = str결제금액 & "+"
                    str결제금액 = str결제금액 & "카"
                End If
                If p어음금액 <> 0 Then
                    If str결제금액 <> "" Then str결제금액 = str결제금액 & "+"
                    str결제금액 = str결제금액 & "어"
                End If
                If p외상금액 <> 0 Then
                    If str결제금액 <> "" Then str결제금액 = str결제금액 & "+"
                    str결제금액 = str결제금액 & "외"
                End If

                ' The balance shown already includes this voucher, because the cash rule ran
                ' before the row is written.
                str현금잔액 = cls작업환경.format_internal(n전일현금잔액)

                ' 화면배열 설정 및 출력
                ' i설정행 : 화면에 출력하는 행 - 컬럼숫자
                Call setRowValueSpread전표일보(rowT, spread전표일보, strFieldsArray, COL_COUNT, i설정행,
                                                str상대계정코드, str적요, str수량, str단가, str금액, str합계금액, str결제금액, str현금잔액)


                ' i설정행 always points at the next sheet row to fill, and every block below advances
                ' it by exactly the number of rows it used.
                i설정행 = i설정행 + 1


                ' Begin 부가세 별도 출력
                If p부가세 <> 0 Then
                    ' A non-zero VAT gets its own row built from the voucher's data row, so date,
                    ' number, type and customer repeat while 적요 and 금액 show the VAT; 수량 and 단가
                    ' keep the blanks set for the main row.
                    str적요 = "부가세"
                    str금액 = cls작업환경.format_internal(p부가세)

                    str합계금액 = ""
                    str결제금액 = ""
                    str현금잔액 = cls작업환경.format_internal(n전일현금잔액)

                    ' 화면배열 설정 및 출력
                    ' i설정행 : 화면에 출력하는 행 - 컬럼숫자
                    spread전표일보.ActiveSheet.AddRows(i설정행, 1)
                    ' AddRows has just inserted a fresh row at i설정행, so the VAT row sits directly
                    ' under its voucher.
                    Call setRowValueSpread전표일보(rowT, spread전표일보, strFieldsArray, COL_COUNT, i설정행,
                                                    str상대계정코드, str적요, str수량, str단가, str금액, str합계금액, str결제금액, str현금잔액)


                    i설정행 = i설정행 + 1
                End If
                ' End   부가세 별도 출력

                ' Begin 운반비 별도 출력
                Select Case str전표종류
                    ' Freight rows and item detail apply only to these goods-related types;
                    ' money-only vouchers such as 입금 and 출금 get neither.
                    Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.재고조정,
                        cls전표종류.데모수탁, cls전표종류.판매수탁, cls전표종류.데모위탁, cls전표종류.판매위탁,
                        cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체,
                        cls전표종류.사업장입고, cls전표종류.사업장출고

                        ' The freight row works like the VAT row. The balance it shows is
                        ' unchanged because freight does not enter the cash rule.
                        If p운반비 <> 0 Then
                            str적요 = "운반비"
                            str금액 = cls작업환경.format_internal(p운반비)

                            str합계금액 = ""
                            str결제금액 = ""
                            str현금잔액 = cls작업환경.format_internal(n전일현금잔액)

                            ' 화면배열 설정 및 출력
                            ' i설정행 : 화면에 출력하는 행 - 컬럼숫자
                            spread전표일보.ActiveSheet.AddRows(i설정행, 1)
                            Call setRowValueSpread전표일보(rowT, spread전표일보, strFieldsArray, COL_COUNT, i설정행,
                                                            str상대계정코드, str적요, str수량, str단가, str금액, str합계금액, str결제금액, str현금잔액)

                            i설정행 = i설정행 + 1
                        End If

                        ' End   운반비 별도 출력

                        ' Begin 상세금액 출력
                        If g_작업환경.DB분리여부_상품마스터 = True Then
                            ' With a separate product master, the name and key columns come from
                            ' the field mapping, and an unmapped name is selected as an empty
                            ' literal so the 상품명 lookup below still finds a column. Otherwise the
                            ' standard column names are used.
                            With g_작업환경.m_cls상품마스터_필드정보
                                strSelect상품 = ""
                                If .상품명 <> "" Then
                                    strSelect상품 = ", 상품." & .상품명 & " as 상품명"
                                Else
                                    strSelect상품 = ", '' as 상품명"
                                End If
                                strOn_상품 = .상품코드
                            End With
                        Else
                            strSelect상품 = ", 상품.상품명"
                            strOn_상품 = "상품코드"
                        End If

                        ' One query per voucher: its item lines with 자료종류 '0', matching date and
                        ' number, in ID order, with the product name joined in.
                        strSQL = "select 입출.*" & strSelect상품
                        strSQL = strSQL & " from " & cls매입매출장.TBLNAME_매입매출장 & " as 입출"
                        strSQL = strSQL & " left join " & cls상품마스터.TBLNAME_상품마스터 & " as 상품"

                        strSQL = strSQL & " on (입출.상품코드=상품." & strOn_상품 & ")"

                        strSQL = strSQL & " where "
                        strSQL = strSQL & "     입출.자료종류='0'"
                        strSQL = strSQL & " and 입출.거래일자=" & DATE_QT & str거래일자 & DATE_QT
                        ' The date and voucher number are inlined as literals rather than bound,
                        ' so this text has no placeholders.
                        strSQL = strSQL & " and 입출.전표번호=" & cls공통.checknull(rowT("전표번호"), "N")

                        strSQL = strSQL & " order by 입출.ID"

                        ' The command is the one used by the main query and can still hold its
                        ' search parameters. They are removed because this text takes none.
                        oCmd.Parameters.Clear()
                        oCmd.CommandText = strSQL
                        ' Fill appends, so the previous voucher's item rows are cleared first. The
                        ' table does not exist before the first item query, hence the Nothing
                        ' test.
                        If oDS.Tables("매입매출장") Is Nothing = False Then
                            oDS.Tables("매입매출장").Clear()
                        End If
                        oDa.Fill(oDS, "매입매출장")

                        Dim y As Integer
                        Dim n수량 As Integer
                        Dim row매입매출장 As DataRow

                        ' n수량 holds the number of item rows, not a quantity; that many rows are
                        ' inserted as one block before they are filled.
                        n수량 = oDS.Tables("매입매출장").Rows.Count
                        If n수량 > 0 Then
                            spread전표일보.ActiveSheet.AddRows(i설정행, n수량)
                        End If

                        For y = 0 To n수량 - 1
                            row매입매출장 = oDS.Tables("매입매출장").Rows(y)

                            str적요 = cls공통.checknull(row매입매출장("상품명"), "S")
                            ' Item quantity, price and amount are shown as read in "D" mode,
                            ' without format_internal.
                            str수량 = cls공통.checknull(row매입매출장("수량"), "D")
                            str단가 = cls공통.checknull(row매입매출장("단가"), "D")
                            str금액 = cls공통.checknull(row매입매출장("합계금액"), "D")

                            str합계금액 = ""
                            str결제금액 = ""
                            str현금잔액 = cls작업환경.format_internal(n전일현금잔액)

                            ' 화면배열 설정 및 출력
                            ' i설정행 : 화면에 출력하는 행 - 컬럼숫자
                            Call setRowValueSpread전표일보(rowT, spread전표일보, strFieldsArray, COL_COUNT, i설정행,
                                                            str상대계정코드, str적요, str수량, str단가, str금액, str합계금액, str결제금액, str현금잔액)

                            ' Column 5 of each item row is coloured blue to set it apart from the
                            ' voucher row.
                            spread전표일보.ActiveSheet.Cells(i설정행, 5).ForeColor = Color.Blue

                            i설정행 = i설정행 + 1
                        Next

                        ' End   상세금액 출력
                End Select

            Next i

            ' After the last voucher, six rows report the totals in 검색조건, with the label in column
            ' 5 and the amount in column 8, each inserted with AddRows after the rows already
            ' used.
            spread전표일보.ActiveSheet.AddRows(i설정행, 1)
            spread전표일보.ActiveSheet.Rows(i설정행).Border = lineborder.CreateLineBorder(Color.Blue, 1, False, True, False, False)
            spread전표일보.ActiveSheet.Cells(i설정행, 5).Text = "매입금액"
            spread전표일보.ActiveSheet.Cells(i설정행, 8).Text = cls작업환경.format_internal(검색조건.d매입금액)
            i설정행 = i설정행 + 1

            spread전표일보.ActiveSheet.AddRows(i설정행, 1)
            spread전표일보.ActiveSheet.Cells(i설정행, 5).Text = "매출금액"
            spread전표일보.ActiveSheet.Cells(i설정행, 8).Text = cls작업환경.format_internal(검색조건.d매출금액)
            i설정행 = i설정행 + 1

            spread전표일보.ActiveSheet.AddRows(i설정행, 1)
            spread전표일보.ActiveSheet.Cells(i설정행, 5).Text = "부가세예수금"
            spread전표일보.ActiveSheet.Cells(i설정행, 8).Text = cls작업환경.format_internal(검색조건.d부가세예수금)
            i설정행 = i설정행 + 1

            spread전표일보.ActiveSheet.AddRows(i설정행, 1)
            spread전표일보.ActiveSheet.Cells(i설정행, 5).Text = "부가세대급금"
            spread전표일보.ActiveSheet.Cells(i설정행, 8).Text = cls작업환경.format_internal(검색조건.d부가세대급금)
            i설정행 = i설정행 + 1

            spread전표일보.ActiveSheet.AddRows(i설정행, 1)
            spread전표일보.ActiveSheet.Cells(i설정행, 5).Text = "현금수입"
            spread전표일보.ActiveSheet.Cells(i설정행, 8).Text = cls작업환경.format_internal(검색조건.d현금수입)
            i설정행 = i설정행 + 1

            spread전표일보.ActiveSheet.AddRows(i설정행, 1)
            spread전표일보.ActiveSheet.Cells(i설정행, 5).Text = "현금지출"
            spread전표일보.ActiveSheet.Cells(i설정행, 8).Text = cls작업환경.format_internal(검색조건.d현금지출)
            i설정행 = i설정행 + 1

        Catch ex As Exception
            ' On failure the cursor is reset before the message box, the rows already written stay
            ' on the sheet, and the method returns False.
            spread전표일보.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox(ex.ToString, MsgBoxStyle.Critical)

            bResult = False
        End Try

        ' Only the local references are dropped; the adapter and DataSet are not disposed here.
        oDS = Nothing
        oDa = Nothing
        oCmd = Nothing

        ' Reached after success and after failure, so the sheet always ends enabled with the
        ' default cursor.
        spread전표일보.Cursor = System.Windows.Forms.Cursors.Default
        spread전표일보.Enabled = True

        Return bResult
    End Function


    ''' <summary>
    ''' Uses the same column mapping as setRowValueSpread전표일보, with extra 분류, 개당원가, 개당이익 and 총이익
    ''' inputs and a CSV side channel. Every column's value, empty or not, is appended to strLine
    ''' followed by a comma, so strLine gains COL_COUNT fields per call.
    ''' </summary>
    Private Sub setRowValueSpread전표일보2(ByRef drow As System.Data.DataRow,
                                  ByRef spread전표일보 As FarPoint.Win.Spread.FpSpread,
                                  ByVal strFieldsArray() As String,
                                  ByVal COL_COUNT As Integer,
                                  ByVal row As Integer,
                                  ByVal str상대계정코드 As String,
                                  ByVal str분류명 As String,
                                  ByVal str적요 As String,
                                  ByVal str수량 As String,
                                  ByVal str단가 As String,
                                  ByVal str금액 As String,
                                  ByVal str구분 As String,
                                  ByVal str개당원가 As String,
                                  ByVal str개당이익 As String,
                                  ByVal str총이익 As String,
                                  ByRef strLine As String)
        Dim i As Integer
        Dim strValue As String
        Dim dateTmp As Date

        Dim spl() As String
        For i = 0 To COL_COUNT - 1
            strValue = ""

            Select Case strFieldsArray(i)
                Case "거래일자"
                    strValue = cls공통.checknull(drow(strFieldsArray(i)), "S")
                    If strValue <> "" Then
                        dateTmp = Date.Parse(strValue)
                        strValue = dateTmp.ToShortDateString
                    End If
                Case "전표번호"
                    strValue = cls공통.checknull(drow(strFieldsArray(i)), "N")
                Case "전표종류" ' cls전표종류명 모듈은 직접 변환
                    ' Here the type cell holds only the type name, but a voucher with a 상대계정코드
                    ' still shows the 대체 name and code joined by "=".
                    strValue = cls전표.get전표종류명(cls공통.checknull(drow(strFieldsArray(i)), "S"))
                    If str상대계정코드 <> "" Then
                        strValue = cls전표종류명.대체 & "=" & cls전표종류.대체
                    End If
                Case "거래처명"
                    ' Only the customer name is shown; no code is appended.
                    strValue = cls공통.checknull(drow("거래처명"), "S")
                Case "분류"
                    strValue = str분류명
                Case "적요"
                    strValue = str적요
                Case "수량"
                    strValue = str수량
                Case "단가"
                    strValue = str단가
                Case "금액"
                    strValue = str금액
                Case "구분"
                    strValue = str구분
                Case "개당원가"
                    strValue = str개당원가
                Case "개당이익"
                    strValue = str개당이익
                Case "총이익"
                    strValue = str총이익
                Case "비고"
                    strValue = cls공통.checknull(drow(strFieldsArray(i)), "S")
                    ' For a 매출 whose 비고 starts with "일괄매출:", the text is split on "/". With at
                    ' least four parts, the fourth is moved next to the first, so "일괄매출:A/B/C/D"
                    ' becomes "일괄매출:AD/B/C"; any parts after the fourth are dropped.
                    If cls공통.checknull(drow("전표종류"), "S") = cls전표종류.매출 And Mid(strValue, 1, 5) = "일괄매출:" Then
                        spl = strValue.Split("/"c)
                        If UBound(spl) >= 3 Then
                            strValue = spl(0) & spl(3) & "/" & spl(1) & "/" & spl(2)
                        End If
                    End If
                Case Else
                    If strFieldsArray(i) <> "" Then
                        strValue = cls공통.checknull(drow(strFieldsArray(i)), "S")
                    End If
            End Select

            If strValue <> "" Then
                spread전표일보.ActiveSheet.Cells(row, i).Text = strValue
            End If

            ' Commas inside a value are replaced by "{}" so that the comma-joined line keeps one
            ' field per column; e.g. "1,200" is written as "1{}200".
            strLine = strLine & strValue.Replace(",", "{}") & ","
        Next i
    End Sub

    ''' <summary>
    ''' A variant of the voucher journal that joins item lines into the main query, so each voucher
    ''' yields one sheet row per item line, or a single row if it has none. It can also mirror every
    ''' row to a UTF-8 CSV file at strCSVFileName. Cash and totals are accumulated once per voucher,
    ''' on its first row; later rows of the same voucher show only their item and a blank method
    ''' code. Day changes insert closing and opening balance rows, and the sheet ends with a closing
    ''' balance and six total rows.
    ''' </summary>
    Public Function loadSpread전표일보2(ByRef spread전표일보 As FarPoint.Win.Spread.FpSpread,
                                  ByVal strFieldsArray() As String,
                                  ByVal COL_COUNT As Integer,
                                  ByRef 검색조건 As cls전표검색조건,
                                  ByRef lb자료개수 As System.Windows.Forms.Label,
                                  ByVal bSaveCSV As Boolean,
                                  ByVal strCSVFileName As String,
                                  Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim bResult As Boolean = True
        Dim i As Integer

        Dim strSQL As String
        Dim DelYN As String

        Dim strSelect상품 As String

        Dim strSelect거래처 As String
        Dim strFrom_거래처 As String
        Dim strLike As String

        Dim p공급가액 As Double
        Dim p부가세 As Double
        Dim p운반비 As Double
        Dim p매입원가 As Double
        Dim p매입개당이익 As Double
        Dim p매입총이익 As Double

        Dim p금액 As Double
        Dim p수량 As Double
        Dim p단가 As Double
        Dim p이전단가 As Double
        Dim p합계금액 As Double
        Dim p외상금액 As Double
        Dim p현금금액 As Double
        Dim p은행금액 As Double
        Dim p카드금액 As Double
        Dim p어음금액 As Double
        Dim p당기매입금액 As Double
        Dim p당기매출금액 As Double
        Dim p전일현금잔액 As Double
        Dim n합계금액 As Double

        Dim oDa As New System.Data.Odbc.OdbcDataAdapter
        Dim oDS As New DataSet

        Dim oCmd As System.Data.Odbc.OdbcCommand
        Dim rowT As DataRow

        Dim str직전일자 As String
        Dim n직전전표번호 As Integer
        Dim strLine As String
        Dim strCSVHeader As String

        Dim i설정마지막행 As Integer
        Dim i설정행 As Integer

        Dim str거래일자 As String
        Dim dateTmp As Date
        Dim n전표번호 As Integer
        Dim str전표종류 As String
        Dim str계정코드 As String
        Dim str계정명 As String
        Dim str상대계정코드 As String
        Dim val상대계정금액 As Double

        Dim str수량 As String
        Dim str적요 As String
        Dim str단가 As String
        Dim str금액 As String
        Dim str결제금액 As String
        Dim str합계금액 As String

        Dim str은행명 As String
        Dim str카드명 As String

        Dim str계좌계정코드 As String

        Dim str상품분류명 As String
        Dim str상품명 As String
        Dim str개당원가 As String
        Dim str개당이익 As String
        Dim str총이익 As String

        Dim str계산전표종류 As String

        Dim cls월계 As cls계정일계
        Dim str현금잔액 As String

        Dim lineborder As FarPoint.Win.LineBorderFactory

        ' w stays Nothing unless bSaveCSV is True, which is what the Catch tests before closing
        ' it.
        Dim w As System.IO.StreamWriter = Nothing

        ' 2016-06-10
        ' 복표번호 기준 같은 두줄을 하나로 통합하여 출력

        Try
            DelYN = "N"
            If b폐기여부 = True Then DelYN = "Y"

            spread전표일보.Enabled = False
            spread전표일보.ActiveSheet.RowCount = 0

            spread전표일보.Refresh()
            spread전표일보.Cursor = System.Windows.Forms.Cursors.WaitCursor

            oCmd = g_odbcConnection.CreateCommand

            strSQL = ""

            strSQL = strSQL & " 전표.거래일자 >=" & DATE_QT & 검색조건.거래일자.ToShortDateString & DATE_QT
            strSQL = strSQL & " AND 전표.거래일자 <=" & DATE_QT & 검색조건.종료일자.ToShortDateString & DATE_QT
            If 검색조건.전표종류 <> "" And 검색조건.전표종류 <> "0" Then
                If strSQL <> "" Then
                    strSQL = strSQL & " and "
                End If
                strSQL = strSQL & " 전표.전표종류=?"
                oCmd.Parameters.AddWithValue("전표종류", 검색조건.전표종류)
            End If

            If 검색조건.b연동몰매출미포함 = True Then
                If strSQL <> "" Then
                    strSQL = strSQL & " and "
                End If
                strSQL = strSQL & " 전표.거래처코드 <> '" & cls작업환경.다나와_거래처코드 & "'"
                strSQL = strSQL & " and 전표.거래처코드 <> '" & cls작업환경.에누리_거래처코드 & "'"
                strSQL = strSQL & " and 전표.거래처코드 <> '" & cls작업환경.G마켓_거래처코드 & "'"
            End If

            If 검색조건.str검색어 <> "" Then
                If strSQL <> "" Then
                    strSQL = strSQL & " and "
                End If
                strLike = "%" & 검색조건.str검색어 & "%"
                If g_작업환경.DB분리여부_거래처마스터 = True Then
                    With g_작업환경.m_cls거래처마스터_필드정보
                        If .거래처명 <> "" Then
                            strSelect거래처 = " or 거래처." & .거래처명 & " like ?"
                        Else
                            strSelect거래처 = ""
                        End If
                    End With
                End If

                strSQL = strSQL & " ( 전표.계정코드 like ?" _
                        & " or 전표.적요 like ?" _
                        & " or 전표.거래처코드 like ?" _
                        & " or 전표.비고 like ?" _
                        & " or 계정.계정명 like ?" _
                        & strSelect거래처 _
                        & ")"
                For nParam As Integer = 1 To 5
                    oCmd.Parameters.AddWithValue("검색어" & nParam, strLike)
                Next
                If strSelect거래처 <> "" Then
                    oCmd.Parameters.AddWithValue("검색어6", strLike)
                End If
            End If
            If strSQL <> "" Then
                strSQL = strSQL & " and "
            End If
            strSQL = strSQL & " 전표.폐기여부='" & DelYN & "'"

            If strSQL <> "" Then
                strSQL = " where " & strSQL
            End If

            strSelect거래처 = ""

            strFrom_거래처 = ""
            With g_작업환경.m_cls거래처마스터_필드정보
                If .거래처명 <> "" Then
                    strSelect거래처 = ", 거래처." & .거래처명 & " as 거래처명"
                    If .사업자번호 <> "" Then
                        strSelect거래처 = strSelect거래처 & ", 거래처." & .사업자번호
                        If .사업자번호 <> "사업자번호" Then
                            strSelect거래처 = strSelect거래처 & " AS 사업자번호"
                        End If
                    Else
                        strSelect거래처 = strSelect거래처 & ", '' AS 사업자번호"
                    End If
                    If .긴급전화 <> "" Then
                        strSelect거래처 = strSelect거래처 & ", 거래처." & .긴급전화
                        If .긴급전화 <> "긴급전화" Then
                            strSelect거래처 = strSelect거래처 & " AS 긴급전화"
                        End If
                    Else
                        strSelect거래처 = strSelect거래처 & ", '' AS 긴급전화"
                    End If

                    If .전화 <> "" Then
                        strSelect거래처 = strSelect거래처 & ", 거래처." & .전화
                        If .전화 <> "전화" Then
                            strSelect거래처 = strSelect거래처 & " AS 전화"
                        End If
                    Else
                        strSelect거래처 = strSelect거래처 & ", '' AS 전화"
                    End If

                    If .주소 <> "" Then
                        strSelect거래처 = strSelect거래처 & ", 거래처." & .주소
                        If .주소 <> "주소" Then
                            strSelect거래처 = strSelect거래처 & " AS 주소"
                        End If
                    Else
                        strSelect거래처 = strSelect거래처 & ", '' AS 주소"
                    End If

                    strFrom_거래처 = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on " _
                                    & "전표.거래처코드=거래처." & .거래처코드

                Else
                    strSelect거래처 = ",'' as 거래처명"
                End If
            End With

            str계산전표종류 = strSQL

            ' strSelect상품 is never assigned in this method and adds nothing. Bank and card names
            ' are joined so that 입금 and 출금 rows can name their means of payment in the 분류 column.
            strSQL = "SELECT " & strSelect상품 & " 전표.*, 계정.계정명, 종류.계정코드 AS 계좌계정코드, 은행.은행명, 카드.카드명" & strSelect거래처
            ' These item columns come from the 매입매출장 join. 합계금액 is aliased to 금액 so that it does
            ' not clash with the voucher's own 합계금액, which is read separately.
            strSQL = strSQL & ", 수불.수량, 수불.단가, 수불.합계금액 AS 금액, 수불.이전단가"
            strSQL = strSQL & ", 수불.창고번호, 창고.창고명"

            With g_작업환경.m_cls상품마스터_필드정보
                If .상품명 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품명 & " AS 상품명"
                Else
                    strSQL = strSQL & ", '' AS 상품명"
                End If
            End With
            ' The category name is selected only when both category fields are mapped; otherwise
            ' an empty literal keeps a 상품분류명 column present.
            If g_작업환경.m_cls상품분류_필드정보.분류코드 <> "" And g_작업환경.m_cls상품분류_필드정보.분류명 <> "" Then
                strSQL = strSQL & ", 분류." & g_작업환경.m_cls상품분류_필드정보.분류명 & " AS 상품분류명"
            Else
                strSQL = strSQL & ", '' AS 상품분류명"
            End If
            strSQL = strSQL & " FROM " & cls전표.TBLNAME_전표 & " 전표"
            ' This left join multiplies rows. A voucher with three item lines comes back as three
            ' rows sharing the voucher columns, and a voucher without lines as one row with null
            ' item columns. Lines are matched on date and number only, with no 자료종류 condition.
            strSQL = strSQL & " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " AS 수불 ON 전표.거래일자=수불.거래일자 AND 전표.전표번호=수불.전표번호"
            strSQL = strSQL & " LEFT JOIN " & cls창고정보.TBLNAME_창고정보 & " AS 창고 on 수불.창고번호=창고.창고번호"

            strSQL = strSQL & " LEFT JOIN " & cls계정과목.TBLNAME_계정과목 & " AS 계정 on 전표.계정코드=계정.계정코드"

            strSQL = strSQL & " LEFT JOIN " & cls은행계좌.TBLNAME_은행계좌 & " AS 계좌 ON 전표.계좌번호=계좌.계좌번호 AND 계좌.폐기여부='N'"
            strSQL = strSQL & " LEFT JOIN " & cls예금종류.TBLNAME_예금종류 & " AS 종류 ON 계좌.예금종류=종류.예금종류"
            strSQL = strSQL & " LEFT JOIN " & cls은행.TBLNAME_은행 & " AS 은행 ON 계좌.은행코드=은행.은행코드"
            ' A card matches only on both 카드구분 and 카드번호, and only when the card is not discarded.
            strSQL = strSQL & " LEFT JOIN " & cls신용카드.TBLNAME_신용카드 & " AS 카드 ON 전표.카드구분=카드.카드구분 AND 전표.카드번호=카드.카드번호 AND 카드.폐기여부='N'"

            With g_작업환경.m_cls상품마스터_필드정보
                ' The product join always uses the mapped key column, whether or not the product
                ' master is separate.
                strSQL = strSQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON 수불.상품코드=상품." & .상품코드
            End With

            With g_작업환경.m_cls상품분류_필드정보
                ' The category join is added only when both the product's category column and the
                ' category key are mapped.
                If g_작업환경.m_cls상품마스터_필드정보.상품분류코드 <> "" AndAlso .분류코드 <> "" Then
                    strSQL = strSQL & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류 " _
                                        & " ON 상품." & g_작업환경.m_cls상품마스터_필드정보.상품분류코드 & "=분류." & .분류코드
                End If
            End With
            strSQL = strSQL & strFrom_거래처

            strSQL = strSQL & str계산전표종류

            strSQL = strSQL & " ORDER BY 전표.거래일자, 전표.전표번호"

            oCmd.CommandText = strSQL
            oDa.SelectCommand = oCmd

            oDS.Clear()
            oDa.Fill(oDS, "전표일보")

            With 검색조건
                .initResult()
                .n전표개수 = oDS.Tables("전표일보").Rows.Count
            End With

            ' These collect the negative item amounts of 매입 and 매출 rows; at the end they are
            ' stored in 검색조건 and shown as 반품출고 and 반품입고.
            p당기매입금액 = 0
            p당기매출금액 = 0

            cls월계 = New cls계정일계("")

            lineborder = New FarPoint.Win.LineBorderFactory

            ' An empty previous date and a previous number of 0 make the first row count as both a
            ' new day and a new voucher.
            str직전일자 = ""
            n직전전표번호 = 0

            strLine = ""
            strCSVHeader = ""
            ' The file is created or overwritten. Encoding.UTF8 writes a byte order mark first,
            ' and the header lists every entry of strFieldsArray, each followed by a comma.
            If bSaveCSV = True Then
                w = New System.IO.StreamWriter(strCSVFileName, False, System.Text.Encoding.UTF8)
                For i = 0 To UBound(strFieldsArray)
                    strCSVHeader = strCSVHeader & strFieldsArray(i) & ","
                Next
                w.WriteLine(strCSVHeader)
            End If

            ' The opening balance is loaded as in loadSpread전표일보; if the call reports failure, the
            ' balance starts at 0.
            If cls월계.get집계잔액("현금및현금성자산", "그룹", 검색조건.거래일자, p전일현금잔액, False) = False Then
                p전일현금잔액 = 0
            End If

            i설정행 = 0
            i설정마지막행 = oDS.Tables("전표일보").Rows.Count
            ' Rows are not pre-sized here; every row, the voucher rows included, is inserted with
            ' AddRows at i설정행.
            spread전표일보.ActiveSheet.RowCount = 0

            For i = 0 To i설정마지막행 - 1
                strLine = ""

                lb자료개수.Text = Format(i + 1, "#,##0")
                lb자료개수.Refresh()

                rowT = oDS.Tables("전표일보").Rows(i)

                str거래일자 = Trim(cls공통.checknull(rowT("거래일자"), "S"))
                dateTmp = Date.Parse(str거래일자)
                str거래일자 = dateTmp.ToShortDateString

                ' The voucher number is kept as an Integer so that consecutive rows can be
                ' compared to find the lines of one voucher.
                n전표번호 = cls공통.checknull(rowT("전표번호"), "N")
                str전표종류 = Trim(cls공통.checknull(rowT("전표종류"), "S"))
                str계정코드 = Trim(cls공통.checknull(rowT("계정코드"), "S"))

                str상대계정코드 = Trim(cls공통.checknull(rowT("상대계정코드"), "S"))
                val상대계정금액 = Trim(cls공통.checknull(rowT("상대계정금액"), "D"))
                str계정명 = Trim(cls공통.checknull(rowT("계정명"), "S"))

                str은행명 = Trim(cls공통.checknull(rowT("은행명"), "S"))
                str카드명 = Trim(cls공통.checknull(rowT("카드명"), "S"))

                str상품분류명 = Trim(cls공통.checknull(rowT("상품분류명"), "S"))
                str상품명 = Trim(cls공통.checknull(rowT("상품명"), "S"))
                ' These values come from the joined item line, so they change from row to row
                ' within a voucher while the voucher amounts read below repeat.
                p수량 = Trim(cls공통.checknull(rowT("수량"), "D"))
                p단가 = Trim(cls공통.checknull(rowT("단가"), "D"))
                p금액 = Trim(cls공통.checknull(rowT("금액"), "D"))
                p이전단가 = Trim(cls공통.checknull(rowT("이전단가"), "D"))

                ' The profit figures are reset on every row, so only 매출 and AS선출고 rows show
                ' non-zero values.
                p매입원가 = 0
                p매입개당이익 = 0
                p매입총이익 = 0

                p공급가액 = Trim(cls공통.checknull(rowT("공급가액"), "D"))
                p부가세 = Trim(cls공통.checknull(rowT("부가세"), "D"))
                p합계금액 = Trim(cls공통.checknull(rowT("합계금액"), "D"))

                Select Case str전표종류
                    Case cls전표종류.입금, cls전표종류.출금, cls전표종류.대체
                        ' Money-only types have no item line, so the voucher's 합계금액 is used as the
                        ' shown amount.
                        p금액 = p합계금액

                    Case cls전표종류.매출, cls전표종류.AS선출고
                        ' 이전단가 is used as the unit cost, and unit profit is the sale price minus
                        ' it: 단가 12,000, 이전단가 9,000 and 수량 3 give 개당원가 9,000, 개당이익 3,000 and 총이익
                        ' 9,000.
                        p매입원가 = p이전단가
                        p매입개당이익 = p단가 - p이전단가
                        p매입총이익 = p매입개당이익 * p수량
                End Select

                p운반비 = Trim(cls공통.checknull(rowT("운반비"), "D"))
                p외상금액 = Trim(cls공통.checknull(rowT("외상금액"), "D"))
                p현금금액 = Trim(cls공통.checknull(rowT("현금금액"), "D"))
                p은행금액 = Trim(cls공통.checknull(rowT("은행금액"), "D"))
                str계좌계정코드 = Trim(cls공통.checknull(rowT("계좌계정코드"), "S"))
                p카드금액 = Trim(cls공통.checknull(rowT("카드금액"), "D"))
                p어음금액 = Trim(cls공통.checknull(rowT("어음금액"), "D"))

                ' A new day starts on the first row or whenever the date differs from the previous
                ' row's. The balance shown is the running balance before any voucher of the new
                ' day is applied.
                If i = 0 Or Not str직전일자 = str거래일자 Then
                    ' 거래일자 중 첫번째 행에는 당일 이전 금액을 표시
                    If i <> 0 Then
                        ' Except on the first row, the previous day is closed with a 금일 현금잔액 row.
                        ' It carries the same balance that the following 전일 현금잔액 row repeats.
                        spread전표일보.ActiveSheet.AddRows(i설정행, 1)
                        spread전표일보.ActiveSheet.Rows(i설정행).Border = lineborder.CreateLineBorder(Color.Blue, 1, False, False, False, True)
                        spread전표일보.ActiveSheet.Rows(i설정행).ForeColor = myCOLOR.FCOLOR_이월
                        spread전표일보.ActiveSheet.Cells(i설정행, 5).Text = "금일 현금잔액"
                        spread전표일보.ActiveSheet.Cells(i설정행, 8).Text = cls작업환경.format_internal(p전일현금잔액)
                        i설정행 = i설정행 + 1

                        If bSaveCSV = True Then
                            ' In CSV summary lines the label is the sixth field and the amount is
                            ' the ninth.
                            strLine = ",,,,,금일현금잔액,,," & cls작업환경.format_internal(p전일현금잔액)
                            ' The closing line is written to the CSV before the next day's opening
                            ' line, in the same order as the sheet rows.
                            w.WriteLine(strLine)
                            strLine = ""
                        End If
                    End If

                    ' Every day, the first included, opens with a 전일 현금잔액 row, mirrored to the CSV
                    ' in the summary-line layout.
                    spread전표일보.ActiveSheet.AddRows(i설정행, 1)
                    spread전표일보.ActiveSheet.Rows(i설정행).Border = lineborder.CreateLineBorder(Color.Blue, 1, False, False, False, True)
                    spread전표일보.ActiveSheet.Rows(i설정행).ForeColor = myCOLOR.FCOLOR_이월
                    spread전표일보.ActiveSheet.Cells(i설정행, 5).Text = "전일 현금잔액"
                    spread전표일보.ActiveSheet.Cells(i설정행, 8).Text = cls작업환경.format_internal(p전일현금잔액)
                    i설정행 = i설정행 + 1

                    If bSaveCSV = True Then
                        strLine = ",,,,,전일현금잔액,,," & cls작업환경.format_internal(p전일현금잔액)
                        w.WriteLine(strLine)
                        strLine = ""
                    End If
                End If

                ' Runs once per voucher. A row whose date and number both equal the previous row's
                ' is another line of the same voucher, so its repeated voucher amounts are not
                ' counted again: a sale with three lines and 현금금액 30,000 adds 30,000, not 90,000.
                If Not (str직전일자 = str거래일자) Or Not (n직전전표번호 = n전표번호) Then
                    ' Begin ---------------------------------------------
                    ' 현금잔액계산
                    Select Case str전표종류
                        ' This is the cash rule of loadSpread전표일보, applied here to p전일현금잔액.
                        Case cls전표종류.입금, cls전표종류.매출, cls전표종류.AS선출고
                            p전일현금잔액 = p전일현금잔액 + p현금금액
                            Select Case str계좌계정코드
                                Case cls계정코드.보통예금, cls계정코드.당좌예금
                                    p전일현금잔액 = p전일현금잔액 + p은행금액
                            End Select
                            If str계정코드 = cls계정코드.현금 Then
                                p전일현금잔액 = p전일현금잔액 - p은행금액
                            End If

                        Case cls전표종류.출금, cls전표종류.매입
                            p전일현금잔액 = p전일현금잔액 - p현금금액
                            Select Case str계좌계정코드
                                Case cls계정코드.보통예금, cls계정코드.당좌예금
                                    p전일현금잔액 = p전일현금잔액 - p은행금액
                            End Select
                            If str계정코드 = cls계정코드.현금 Then
                                p전일현금잔액 = p전일현금잔액 + p은행금액
                            End If
                    End Select
                    ' End ---------------------------------------------

                    ' Begin ---------------------------------------------
                    ' 전표번호별 현금잔액계산
                    Select Case str전표종류
                        ' 결제수단
                        ' 현금
                        ' 당좌예금
                        ' 보통예금
                        ' 어음
                        ' 카드

                        Case cls전표종류.입금

                            ' The totals follow the same per-type rules as in loadSpread전표일보 and
                            ' are gated by the same once-per-voucher test.
                            With 검색조건
                                .d현금수입 = .d현금수입 + p현금금액

                                Select Case str계좌계정코드
                                    Case cls계정코드.보통예금, cls계정코드.당좌예금
                                        .d현금수입 = .d현금수입 + p은행금액
                                End Select

                                If str계정코드 = cls계정코드.현금 Then
                                    .d현금지출 = .d현금지출 + p은행금액
                                End If
                            End With

                        Case cls전표종류.출금
                            With 검색조건

                                .d현금지출 = .d현금지출 + p현금금액

                                Select Case str계좌계정코드
                                    Case cls계정코드.보통예금, cls계정코드.당좌예금
                                        .d현금지출 = .d현금지출 + p은행금액
                                End Select

                                .d부가세대급금 = .d부가세대급금 + p부가세

                                If str계정코드 = cls계정코드.현금 Then
                                    .d현금수입 = .d현금수입 + p은행금액
                                End If
                            End With

                        Case cls전표종류.매입

                            With 검색조건
                                .d매입금액 = .d매입금액 + p공급가액
                                .d현금지출 = .d현금지출 + p현금금액

                                Select Case str계좌계정코드
                                    Case cls계정코드.보통예금, cls계정코드.당좌예금
                                        .d현금지출 = .d현금지출 + p은행금액
                                End Select

                                .d부가세대급금 = .d부가세대급금 + p부가세
                                .d운반비 = .d운반비 + p운반비
                            End With

                        Case cls전표종류.매출, cls전표종류.AS선출고
                            With 검색조건
                                ' The voucher's 공급가액 is added, not the sum of its item amounts,
                                ' and only once per voucher.
                                .d매출금액 = .d매출금액 + p공급가액
                                .d현금수입 = .d현금수입 + p현금금액

                                Select Case str계좌계정코드
                                    Case cls계정코드.보통예금, cls계정코드.당좌예금
                                        .d현금수입 = .d현금수입 + p은행금액
                                End Select

                                .d부가세예수금 = .d부가세예수금 + p부가세
                                .d운반비예수금 = .d운반비예수금 + p운반비
                            End With

                    End Select
                    ' End ---------------------------------------------
                End If

                ' 적요/수량/단가/금액 표시
                Select Case str전표종류
                    ' For 입금 and 출금, the 분류 column shows the bank name when there is a bank
                    ' amount, otherwise the card name when there is a card amount, otherwise
                    ' nothing. 적요 shows the account name.
                    Case cls전표종류.입금, cls전표종류.출금
                        str상품분류명 = ""
                        If p은행금액 <> 0 Then
                            str상품분류명 = str은행명
                        ElseIf p카드금액 <> 0 Then
                            str상품분류명 = str카드명
                        End If
                        str적요 = str계정명
                    Case cls전표종류.대체
                        ' A 대체 row shows the account name and the counter-account code joined by
                        ' ":".
                        str적요 = str계정명 & ":" & str상대계정코드
                    Case Else
                        ' All other types show the item's product name, and 분류 keeps the product
                        ' category name read above.
                        str적요 = str상품명
                End Select

                ' Quantity, price and amount are formatted with format_internal here, unlike the
                ' raw item values in loadSpread전표일보.
                str수량 = cls작업환경.format_internal(p수량)
                str단가 = cls작업환경.format_internal(p단가)
                str금액 = cls작업환경.format_internal(p금액)

                str개당원가 = cls작업환경.format_internal(p매입원가)
                str개당이익 = cls작업환경.format_internal(p매입개당이익)
                str총이익 = cls작업환경.format_internal(p매입총이익)

                ' Only negative item amounts count, so each sum stays zero or below: a 매입 line of
                ' −20,000 adds −20,000 to p당기매입금액. AS선출고 lines are not counted.
                Select Case str전표종류
                    Case cls전표종류.매입
                        If p금액 < 0 Then
                            p당기매입금액 = p당기매입금액 + p금액
                        End If
                    Case cls전표종류.매출
                        If p금액 < 0 Then
                            p당기매출금액 = p당기매출금액 + p금액
                        End If
                End Select

                ' As in the other journal, 외상금액 is left out of the paid total.
                n합계금액 = p현금금액 + p은행금액 + p카드금액 + p어음금액
                str합계금액 = cls작업환경.format_internal(n합계금액)

                ' The same method code is built with full words, e.g. "현금+카드", and is passed in
                ' the helper's 구분 slot.
                str결제금액 = ""

                If p현금금액 <> 0 Then
                    If str결제금액 <> "" Then str결제금액 = str결제금액 & "+"
                    str결제금액 = str결제금액 & "현금"
                End If
                If p은행금액 <> 0 Then
                    If str결제금액 <> "" Then str결제금액 = str결제금액 & "+"
                    str결제금액 = str결제금액 & "은행"
                End If
                If p카드금액 <> 0 Then
                    If str결제금액 <> "" Then str결제금액 = str결제금액 & "+"
                    str결제금액 = str결제금액 & "카드"
                End If
                If p어음금액 <> 0 Then
                    If str결제금액 <> "" Then str결제금액 = str결제금액 & "+"
                    str결제금액 = str결제금액 & "어음"
                End If
                If p외상금액 <> 0 Then
                    If str결제금액 <> "" Then str결제금액 = str결제금액 & "+"
                    str결제금액 = str결제금액 & "외상"
                End If

                ' Later lines of one voucher show no method code. str합계금액 is computed but not
                ' passed to setRowValueSpread전표일보2.
                If str직전일자 = str거래일자 And n직전전표번호 = n전표번호 Then
                    str결제금액 = ""
                End If

                ' Each line of a voucher shows the balance after the whole voucher.
                str현금잔액 = cls작업환경.format_internal(p전일현금잔액)

                ' 화면배열 설정 및 출력
                ' i설정행 : 화면에 출력하는 행 - 컬럼숫자
                spread전표일보.ActiveSheet.AddRows(i설정행, 1)
                ' strLine was reset at the top of this iteration and gathers this row's fields
                ' inside the call.
                Call setRowValueSpread전표일보2(rowT, spread전표일보, strFieldsArray, COL_COUNT, i설정행,
                                                str상대계정코드, str상품분류명, str적요, str수량, str단가, str금액, str결제금액,
                                                str개당원가, str개당이익, str총이익, strLine)

                i설정행 = i설정행 + 1

                ' Carriage returns and line feeds are removed so that a value containing them
                ' cannot split the CSV record.
                If bSaveCSV = True Then
                    strLine = strLine.Replace(vbCr, "")
                    strLine = strLine.Replace(vbLf, "")
                    w.WriteLine(strLine)
                    strLine = ""
                End If

                ' The trackers are updated after the row is written, so the next row can tell
                ' whether it starts a new day or a new voucher.
                str직전일자 = str거래일자
                n직전전표번호 = n전표번호
            Next i

            ' 2016-06-10 마지막 행 추가
            spread전표일보.ActiveSheet.AddRows(i설정행, 1)
            ' The last day is closed after the loop with the final running balance. With no
            ' vouchers, this row holds the opening balance and no 전일 현금잔액 row comes before it.
            spread전표일보.ActiveSheet.Rows(i설정행).Border = lineborder.CreateLineBorder(Color.Blue, 1, False, False, False, True)
            spread전표일보.ActiveSheet.Rows(i설정행).ForeColor = myCOLOR.FCOLOR_이월
            spread전표일보.ActiveSheet.Cells(i설정행, 5).Text = "금일 현금잔액"
            spread전표일보.ActiveSheet.Cells(i설정행, 8).Text = cls작업환경.format_internal(p전일현금잔액)
            i설정행 = i설정행 + 1

            ' Each summary row of the sheet is mirrored to the CSV with the label as the sixth
            ' field and the amount as the ninth.
            If bSaveCSV = True Then
                strLine = ",,,,,금일현금잔액,,," & cls작업환경.format_internal(p전일현금잔액)
                w.WriteLine(strLine)
            End If

            spread전표일보.ActiveSheet.AddRows(i설정행, 1)
            ' These totals come from 검색조건 as accumulated once per voucher; 현금입금 and 현금출금 show
            ' d현금수입 and d현금지출.
            spread전표일보.ActiveSheet.Rows(i설정행).Border = lineborder.CreateLineBorder(Color.Blue, 1, False, True, False, False)
            spread전표일보.ActiveSheet.Cells(i설정행, 5).Text = "총매입금액"
            spread전표일보.ActiveSheet.Cells(i설정행, 8).Text = cls작업환경.format_internal(검색조건.d매입금액)
            i설정행 = i설정행 + 1

            If bSaveCSV = True Then
                strLine = ",,,,,총매입금액,,," & cls작업환경.format_internal(검색조건.d매입금액)
                w.WriteLine(strLine)
            End If

            spread전표일보.ActiveSheet.AddRows(i설정행, 1)
            spread전표일보.ActiveSheet.Cells(i설정행, 5).Text = "총매출금액"
            spread전표일보.ActiveSheet.Cells(i설정행, 8).Text = cls작업환경.format_internal(검색조건.d매출금액)
            i설정행 = i설정행 + 1

            If bSaveCSV = True Then
                strLine = ",,,,,총매출금액,,," & cls작업환경.format_internal(검색조건.d매출금액)
                w.WriteLine(strLine)
            End If

            spread전표일보.ActiveSheet.AddRows(i설정행, 1)
            spread전표일보.ActiveSheet.Cells(i설정행, 5).Text = "현금입금"
            spread전표일보.ActiveSheet.Cells(i설정행, 8).Text = cls작업환경.format_internal(검색조건.d현금수입)
            i설정행 = i설정행 + 1

            If bSaveCSV = True Then
                strLine = ",,,,,현금입금,,," & cls작업환경.format_internal(검색조건.d현금수입)
                w.WriteLine(strLine)
            End If

            spread전표일보.ActiveSheet.AddRows(i설정행, 1)
            spread전표일보.ActiveSheet.Cells(i설정행, 5).Text = "현금출금"
            spread전표일보.ActiveSheet.Cells(i설정행, 8).Text = cls작업환경.format_internal(검색조건.d현금지출)
            i설정행 = i설정행 + 1

            If bSaveCSV = True Then
                strLine = ",,,,,현금출금,,," & cls작업환경.format_internal(검색조건.d현금지출)
                w.WriteLine(strLine)
            End If

            검색조건.d반품출고 = p당기매입금액
            검색조건.d반품입고 = p당기매출금액

            ' The negative item sums are stored in 검색조건 before being shown, so the caller can read
            ' them as well.
            spread전표일보.ActiveSheet.AddRows(i설정행, 1)
            spread전표일보.ActiveSheet.Cells(i설정행, 5).Text = "반품출고액"
            spread전표일보.ActiveSheet.Cells(i설정행, 8).Text = cls작업환경.format_internal(검색조건.d반품출고)
            i설정행 = i설정행 + 1

            If bSaveCSV = True Then
                strLine = ",,,,,반품출고액,,," & cls작업환경.format_internal(검색조건.d반품출고)
                w.WriteLine(strLine)
            End If

            spread전표일보.ActiveSheet.AddRows(i설정행, 1)
            spread전표일보.ActiveSheet.Cells(i설정행, 5).Text = "반품입고액"
            spread전표일보.ActiveSheet.Cells(i설정행, 8).Text = cls작업환경.format_internal(검색조건.d반품입고)
            i설정행 = i설정행 + 1

            If bSaveCSV = True Then
                strLine = ",,,,,반품입고액,,," & cls작업환경.format_internal(검색조건.d반품입고)
                w.WriteLine(strLine)
                ' On success the writer is closed here, after the last summary line.
                w.Flush()
                w.Close()
            End If


        Catch ex As Exception
            ' On failure the file is closed and keeps the lines written so far.
            If w IsNot Nothing Then w.Close()
            spread전표일보.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox(ex.ToString, MsgBoxStyle.Critical)

            bResult = False
        End Try

        oDS = Nothing
        oDa = Nothing
        oCmd = Nothing

        spread전표일보.Cursor = System.Windows.Forms.Cursors.Default
        spread전표일보.Enabled = True

        Return bResult
    End Function


    ''' <summary>
    ''' Writes one row of a customer journal by mapping each of the first COL_COUNT field names to a
    ''' value. Only the date, number, type and customer come from drow; any other name gives an
    ''' empty cell, with no column lookup.
    ''' </summary>
    Private Sub setRowValueSpread거래처일보(ByRef drow As System.Data.DataRow,
                                      ByRef spread거래처일보 As FarPoint.Win.Spread.FpSpread,
                                      ByVal strFieldsArray() As String,
                                      ByVal COL_COUNT As Integer,
                                      ByVal row As Integer,
                                      ByVal str상대계정코드 As String,
                                      ByVal str적요 As String,
                                      ByVal str수량 As String,
                                      ByVal str단가 As String,
                                      ByVal str매출금액 As String,
                                      ByVal str매입금액 As String,
                                      ByVal str외상매출잔액 As String,
                                      ByVal str카드외상매출잔액 As String,
                                      ByVal str외상매입잔액 As String)
        Dim i As Integer
        Dim strValue As String
        Dim dateTmp As Date

        For i = 0 To COL_COUNT - 1
            ' Every column takes its value from this Select; unknown names give "" and are then
            ' skipped by the write below.
            Select Case strFieldsArray(i)
                Case "거래일자"
                    strValue = Trim(cls공통.checknull(drow(strFieldsArray(i)), "S"))
                    If strValue <> "" Then
                        dateTmp = Date.Parse(strValue)
                        strValue = dateTmp.ToShortDateString
                    End If
                Case "전표번호"
                    strValue = Trim(cls공통.checknull(drow(strFieldsArray(i)), "N"))
                Case "전표종류" ' cls전표종류명 모듈은 직접 변환
                    strValue = cls전표.get전표종류명(cls공통.checknull(drow(strFieldsArray(i)), "S")) & "=" & cls공통.checknull(drow(strFieldsArray(i)), "S")
                    If str상대계정코드 <> "" Then
                        strValue = cls전표종류명.대체 & "=" & cls전표종류.대체
                    End If
                Case "거래처명"
                    ' The customer cell joins name and code with "=", so both columns must be in
                    ' drow.
                    strValue = cls공통.checknull(drow("거래처명"), "S") & "=" & cls공통.checknull(drow("거래처코드"), "S")
                Case "적요"
                    strValue = str적요
                Case "수량"
                    strValue = str수량
                Case "단가"
                    strValue = str단가
                Case "매출금액"
                    strValue = str매출금액
                Case "매입금액"
                    strValue = str매입금액
                Case "외상매출잔액"
                    strValue = str외상매출잔액
                Case "카드외상매출잔액"
                    strValue = str카드외상매출잔액
                Case "외상매입잔액"
                    strValue = str외상매입잔액
                Case Else
                    strValue = ""
            End Select

            If strValue <> "" Then
                spread거래처일보.ActiveSheet.Cells(row, i).Text = strValue
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Row writer for the cash journal. It maps columns the same way, takes 입금금액, 출금금액 and 현금잔액
    ''' from the caller, and leaves any unlisted field blank.
    ''' </summary>
    Private Sub setRowValueSpread현금일보(ByRef drow As System.Data.DataRow,
                                  ByRef spread전표일보 As FarPoint.Win.Spread.FpSpread,
                                  ByVal strFieldsArray() As String,
                                  ByVal COL_COUNT As Integer,
                                  ByVal row As Integer,
                                  ByVal str상대계정코드 As String,
                                  ByVal str적요 As String,
                                  ByVal str수량 As String,
                                  ByVal str단가 As String,
                                  ByVal str입금금액 As String,
                                  ByVal str출금금액 As String,
                                  ByVal str현금잔액 As String)
        Dim i As Integer
        Dim strValue As String
        Dim dateTmp As Date

        For i = 0 To COL_COUNT - 1
            Select Case strFieldsArray(i)
                Case "거래일자"
                    strValue = Trim(cls공통.checknull(drow(strFieldsArray(i)), "S"))
                    If strValue <> "" Then
                        dateTmp = Date.Parse(strValue)
                        strValue = dateTmp.ToShortDateString
                    End If
                Case "전표번호"
                    strValue = Trim(cls공통.checknull(drow(strFieldsArray(i)), "N"))
                Case "전표종류" ' cls전표종류명 모듈은 직접 변환
                    strValue = cls전표.get전표종류명(cls공통.checknull(drow(strFieldsArray(i)), "S")) & "=" & cls공통.checknull(drow(strFieldsArray(i)), "S")
                    If str상대계정코드 <> "" Then
                        strValue = cls전표종류명.대체 & "=" & cls전표종류.대체
                    End If
                Case "거래처명"
                    strValue = cls공통.checknull(drow("거래처명"), "S") & "=" & cls공통.checknull(drow("거래처코드"), "S")
                Case "적요"
                    strValue = str적요
                Case "수량"
                    strValue = str수량
                Case "단가"
                    strValue = str단가
                Case "입금금액"
                    strValue = str입금금액
                Case "출금금액"
                    strValue = str출금금액
                Case "현금잔액"
                    strValue = str현금잔액
                Case Else
                    strValue = ""
            End Select

            If strValue <> "" Then
                spread전표일보.ActiveSheet.Cells(row, i).Text = strValue
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Fills spread현금일보 with a cash journal in which only vouchers with a non-zero 현금금액 or 은행금액
    ''' appear, each followed by any VAT, freight and item rows. A running balance starts from the
    ''' opening cash balance, and 일계, 월계 and 이월 rows are inserted at day and month changes. The
    ''' sheet ends with 일계, 월계 and 누계 rows. It also fills the totals in 검색조건 and returns False after
    ''' showing any exception.
    ''' </summary>
    Public Function loadSpread현금일보(ByRef spread현금일보 As FarPoint.Win.Spread.FpSpread,
                                  ByVal strFieldsArray() As String,
                                  ByVal COL_COUNT As Integer,
                                  ByRef 검색조건 As cls전표검색조건,
                                  ByRef lb자료개수 As System.Windows.Forms.Label,
                                  Optional ByVal b폐기여부 As Boolean = False) As Boolean
        ' strSelect상품 is never assigned in this method, so it adds nothing to the select list.
        Dim strSelect상품 As String
        Dim nTmp일 As Integer
        Dim nTmp월 As Integer
        Dim bResult As Boolean = True
        Dim i As Integer
        Dim j As Integer

        Dim strSQL As String
        Dim str전표종류 As String

        Dim DelYN As String

        Dim oDa As New System.Data.Odbc.OdbcDataAdapter
        Dim oDS As New DataSet

        Dim oCmd As System.Data.Odbc.OdbcCommand
        Dim rowT As DataRow

        Dim strff As String
        Dim strLike As String

        Dim str거래일자 As String
        Dim dateTmp As Date
        Dim str계정코드 As String
        Dim str상대계정코드 As String
        Dim val상대계정금액 As Double
        Dim str계좌계정코드 As String

        Dim str수량 As String
        Dim str적요 As String
        Dim str금액 As String
        Dim str입금금액 As String
        Dim str출금금액 As String
        Dim str현금잔액 As String

        Dim p공급가액 As Double
        Dim p부가세 As Double
        Dim p운반비 As Double
        Dim p합계금액 As Double
        Dim p외상금액 As Double
        Dim p현금금액 As Double
        Dim p은행금액 As Double
        Dim p카드금액 As Double
        Dim p어음금액 As Double
        Dim p현금입금금액 As Double
        Dim p현금출금금액 As Double

        Dim cls월계 As cls계정일계

        Dim cls누계 As cls누계금액
        Dim cls누계_월 As cls누계금액
        Dim cls누계_전일 As cls누계금액
        Dim row마지막자료 As DataRow

        Dim strSelect거래처 As String
        Dim strFrom_거래처 As String

        Dim i마지막행 As Integer
        Dim i눈금행 As Integer

        Dim lineborder As FarPoint.Win.LineBorderFactory

        Dim nIndex일 As Integer
        Dim nIndex월 As Integer

        Try
            DelYN = "N"
            If b폐기여부 = True Then DelYN = "Y"

            spread현금일보.Enabled = False
            spread현금일보.ActiveSheet.RowCount = 0

            spread현금일보.Refresh()
            spread현금일보.Cursor = System.Windows.Forms.Cursors.WaitCursor

            oCmd = g_odbcConnection.CreateCommand

            strSQL = ""

            strSQL = strSQL & " 전표.거래일자 >=" & DATE_QT & 검색조건.거래일자.ToShortDateString & DATE_QT
            strSQL = strSQL & " AND 전표.거래일자 <=" & DATE_QT & 검색조건.종료일자.ToShortDateString & DATE_QT
            If 검색조건.전표종류 <> "" And 검색조건.전표종류 <> "0" Then
                If strSQL <> "" Then
                    strSQL = strSQL & " and "
                End If
                strSQL = strSQL & " 전표.전표종류=?"
                oCmd.Parameters.AddWithValue("전표종류", 검색조건.전표종류)
            End If
            ' Unlike the voucher loaders, this search also covers 거래처.거래처명 when the customer
            ' master is not separate.
            If 검색조건.str검색어 <> "" Then
                If strSQL <> "" Then
                    strSQL = strSQL & " and "
                End If
                strLike = "%" & 검색조건.str검색어 & "%"
                If g_작업환경.DB분리여부_거래처마스터 = True Then
                    With g_작업환경.m_cls거래처마스터_필드정보
                        If .거래처명 <> "" Then
                            strSelect거래처 = " or 거래처." & .거래처명 & " like ?"
                        Else
                            strSelect거래처 = ""
                        End If
                    End With
                Else
                    strSelect거래처 = " or 거래처.거래처명 like ?"
                End If

                strSQL = strSQL & " ( 전표.계정코드 like ?" _
                        & " or 전표.적요 like ?" _
                        & " or 전표.거래처코드 like ?" _
                        & " or 전표.비고 like ?" _
                        & " or 계정.계정명 like ?" _
                        & strSelect거래처 _
                        & ")"
                For nParam As Integer = 1 To 5
                    oCmd.Parameters.AddWithValue("검색어" & nParam, strLike)
                Next
                If strSelect거래처 <> "" Then
                    oCmd.Parameters.AddWithValue("검색어6", strLike)
                End If
            End If
            If strSQL <> "" Then
                strSQL = strSQL & " and "
            End If
            strSQL = strSQL & " 전표.폐기여부='" & DelYN & "'"

            If strSQL <> "" Then
                strSQL = " where " & strSQL
            End If

            strSelect거래처 = ""
            strFrom_거래처 = ""

            ' Only the customer name is selected, and the master is joined only when that column
            ' is mapped.
            With g_작업환경.m_cls거래처마스터_필드정보
                If .거래처명 <> "" Then
                    strSelect거래처 = ", 거래처." & .거래처명 & " as 거래처명"
                    strFrom_거래처 = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on " _
                                    & "전표.거래처코드=거래처." & .거래처코드
                End If
            End With

            ' strff keeps the WHERE clause so that it can be appended after the joins.
            strff = strSQL
            strSQL = "select " & strSelect상품 & " 전표.*, 계정.계정명, 종류.계정코드 AS 계좌계정코드" & strSelect거래처
            strSQL = strSQL & " from " & cls전표.TBLNAME_전표 & " 전표"

            strSQL = strSQL & " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on 전표.계정코드=계정.계정코드 "

            strSQL = strSQL & " LEFT JOIN " & cls은행계좌.TBLNAME_은행계좌 & " AS 계좌 ON 전표.계좌번호=계좌.계좌번호 AND 계좌.폐기여부='N'"
            strSQL = strSQL & " LEFT JOIN " & cls예금종류.TBLNAME_예금종류 & " AS 종류 ON 계좌.예금종류=종류.예금종류"

            strSQL = strSQL & strFrom_거래처

            strSQL = strSQL & strff


            strSQL = strSQL & " order by 전표.거래일자, 전표.전표번호"

            oCmd.CommandText = strSQL
            oDa.SelectCommand = oCmd

            oDS.Clear()
            oDa.Fill(oDS, "현금일보")

            With 검색조건
                .initResult()
                .n전표개수 = oDS.Tables("현금일보").Rows.Count
            End With

            ' There are three accumulators: cls누계 for the whole range, cls누계_전일 for the current
            ' day and cls누계_월 for the current month. Each adds cash in to 차변금액, cash out to 대변금액
            ' and the net to 잔액.
            cls누계_전일 = New cls누계금액
            cls누계_월 = New cls누계금액
            cls누계 = New cls누계금액
            cls월계 = New cls계정일계("")
            lineborder = New FarPoint.Win.LineBorderFactory

            ' init runs before the opening balance is loaded, so it cannot overwrite the seeded
            ' cls누계.잔액.
            cls누계.init()

            If cls월계.get집계잔액("현금및현금성자산", "그룹", 검색조건.거래일자, cls누계.잔액, False) = False Then
                cls누계.잔액 = 0
            End If

            i눈금행 = 0
            i마지막행 = oDS.Tables("현금일보").Rows.Count
            For i = 0 To i마지막행 - 1
                lb자료개수.Text = Format(i + 1, "#,##0")
                lb자료개수.Refresh()

                rowT = oDS.Tables("현금일보").Rows(i)

                str거래일자 = Trim(cls공통.checknull(rowT("거래일자"), "S"))
                dateTmp = Date.Parse(str거래일자)
                str거래일자 = dateTmp.ToShortDateString
                ' Month and day of the voucher date decide where the break rows go.
                nIndex월 = dateTmp.Month
                nIndex일 = dateTmp.Day
                str전표종류 = Trim(cls공통.checknull(rowT("전표종류"), "S"))
                str계정코드 = Trim(cls공통.checknull(rowT("계정코드"), "S"))

                str상대계정코드 = Trim(cls공통.checknull(rowT("상대계정코드"), "S"))
                val상대계정금액 = Trim(cls공통.checknull(rowT("상대계정금액"), "D"))
                p공급가액 = Trim(cls공통.checknull(rowT("공급가액"), "D"))
                p부가세 = Trim(cls공통.checknull(rowT("부가세"), "D"))
                p합계금액 = Trim(cls공통.checknull(rowT("합계금액"), "D"))
                p운반비 = Trim(cls공통.checknull(rowT("운반비"), "D"))
                p외상금액 = Trim(cls공통.checknull(rowT("외상금액"), "D"))
                p현금금액 = Trim(cls공통.checknull(rowT("현금금액"), "D"))
                p은행금액 = Trim(cls공통.checknull(rowT("은행금액"), "D"))
                str계좌계정코드 = Trim(cls공통.checknull(rowT("계좌계정코드"), "S"))
                p카드금액 = Trim(cls공통.checknull(rowT("카드금액"), "D"))
                p어음금액 = Trim(cls공통.checknull(rowT("어음금액"), "D"))

                ' A voucher with neither a cash nor a bank amount is skipped entirely: it adds
                ' nothing to any total and gets no row.
                If Not (p현금금액 = 0) Or Not (p은행금액 = 0) Then
                    ' The first qualifying voucher writes the opening 이월 row, resets the day and
                    ' month accumulators and records its own day and month as the current period,
                    ' so no break fires for it.
                    If i눈금행 = 0 Then
                        spread현금일보.ActiveSheet.Rows.Add(i눈금행, 1)
                        spread현금일보.ActiveSheet.Rows(i눈금행).ForeColor = myCOLOR.FCOLOR_이월
                        spread현금일보.ActiveSheet.Cells(i눈금행, 4).Text = "이월"

                        spread현금일보.ActiveSheet.Cells(i눈금행, 9).Text = cls작업환경.format_internal(cls누계.잔액)
                        i눈금행 = i눈금행 + 1

                        cls누계_전일.init()
                        cls누계_월.init()
                        nTmp일 = nIndex일
                        nTmp월 = nIndex월

                    End If

                    ' Begin -----------------------------------------------------------------------------
                    If nIndex일 <> nTmp일 Or nIndex월 <> nTmp월 Then
                        ' 일계
                        spread현금일보.ActiveSheet.Rows.Add(i눈금행, 1)
                        ' A change of day or month closes the day with an 일계 row of its in, out
                        ' and net. The test uses Or, so a month change always produces an 일계
                        ' first; e.g. going from 3/5 to 4/5 still closes 3/5.
                        spread현금일보.ActiveSheet.Rows(i눈금행).BackColor = myCOLOR.COLOR_일계
                        spread현금일보.ActiveSheet.Cells(i눈금행, 4).Text = "일계"
                        spread현금일보.ActiveSheet.Cells(i눈금행, 7).Text = cls작업환경.format_internal(cls누계_전일.차변금액)
                        spread현금일보.ActiveSheet.Cells(i눈금행, 8).Text = cls작업환경.format_internal(cls누계_전일.대변금액)
                        spread현금일보.ActiveSheet.Cells(i눈금행, 9).Text = cls작업환경.format_internal(cls누계_전일.잔액)

                        i눈금행 = i눈금행 + 1

                        ' Within the same month, an 이월 row with the running balance opens the next
                        ' day. On a month change, that row comes after the 월계 instead.
                        If nIndex월 = nTmp월 Then
                            spread현금일보.ActiveSheet.Rows.Add(i눈금행, 1)
                            spread현금일보.ActiveSheet.Rows(i눈금행).ForeColor = myCOLOR.FCOLOR_이월
                            spread현금일보.ActiveSheet.Cells(i눈금행, 4).Text = "이월"
                            spread현금일보.ActiveSheet.Cells(i눈금행, 9).Text = cls작업환경.format_internal(cls누계.잔액)
                            i눈금행 = i눈금행 + 1
                        End If

                        ' Only the day accumulator is reset here; the month block resets the month
                        ' one.
                        cls누계_전일.init()
                        nTmp일 = nIndex일
                    End If

                    ' A month change writes 월계 with the month's totals, then 이월 with the running
                    ' balance. E.g. from 3/31 to 4/1 the rows 일계, 월계 and 이월 come before the first
                    ' April voucher.
                    If nIndex월 <> nTmp월 Then
                        ' 월계
                        spread현금일보.ActiveSheet.Rows.Add(i눈금행, 1)
                        spread현금일보.ActiveSheet.Rows(i눈금행).BackColor = myCOLOR.COLOR_월계
                        spread현금일보.ActiveSheet.Cells(i눈금행, 4).Text = "월계"
                        spread현금일보.ActiveSheet.Cells(i눈금행, 7).Text = cls작업환경.format_internal(cls누계_월.차변금액)
                        spread현금일보.ActiveSheet.Cells(i눈금행, 8).Text = cls작업환경.format_internal(cls누계_월.대변금액)
                        spread현금일보.ActiveSheet.Cells(i눈금행, 9).Text = cls작업환경.format_internal(cls누계_월.잔액)
                        i눈금행 = i눈금행 + 1

                        spread현금일보.ActiveSheet.Rows.Add(i눈금행, 1)
                        spread현금일보.ActiveSheet.Rows(i눈금행).ForeColor = myCOLOR.FCOLOR_이월
                        spread현금일보.ActiveSheet.Cells(i눈금행, 4).Text = "이월"
                        spread현금일보.ActiveSheet.Cells(i눈금행, 9).Text = cls작업환경.format_internal(cls누계.잔액)
                        i눈금행 = i눈금행 + 1

                        cls누계_월.init()
                        nTmp월 = nIndex월
                    End If

                    ' Cash in and out are derived afresh for each voucher. Types not listed below
                    ' keep both at 0, so their row shows zero in and out and leaves the balance
                    ' unchanged.
                    p현금입금금액 = 0
                    p현금출금금액 = 0
                    ' 거래유형 : 현금, 당좌예금, 보통예금
                    ' 입금 차변 : 현금 당좌예금 보통예금
                    ' 입금 출금 : 외상 어음 카드
                    ' 출금 출금 : 현금 당좌예금 보통예금
                    ' 출금 입금 : 외상 어음 카드
                    Select Case str전표종류
                        ' For inflow types, cash in is 현금금액 plus 은행금액 on a 보통예금 or 당좌예금 account,
                        ' and cash out is 은행금액 when the voucher's account is 현금. E.g. 은행금액 50,000
                        ' on a 보통예금 account with 계정코드 현금 gives 50,000 in and 50,000 out, net 0,
                        ' and only the 50,000 in is added to 차변금액.
                        Case cls전표종류.입금, cls전표종류.매출, cls전표종류.AS선출고
                            p현금입금금액 = p현금금액

                            Select Case str계좌계정코드
                                Case cls계정코드.보통예금, cls계정코드.당좌예금
                                    p현금입금금액 = p현금입금금액 + p은행금액
                            End Select

                            If str계정코드 = cls계정코드.현금 Then
                                p현금출금금액 = p은행금액
                            End If

                            cls누계.차변금액 = cls누계.차변금액 + p현금입금금액
                            cls누계_전일.차변금액 = cls누계_전일.차변금액 + p현금입금금액
                            cls누계_월.차변금액 = cls누계_월.차변금액 + p현금입금금액

                        ' Outflow types mirror this. Cash out is cash plus the qualifying bank
                        ' amount, cash in is 은행금액 when the account is 현금, and only the out amount
                        ' is added to 대변금액.
                        Case cls전표종류.출금, cls전표종류.매입
                            p현금출금금액 = p현금금액

                            Select Case str계좌계정코드
                                Case cls계정코드.보통예금, cls계정코드.당좌예금
                                    p현금출금금액 = p현금출금금액 + p은행금액
                            End Select

                            If str계정코드 = cls계정코드.현금 Then
                                p현금입금금액 = p은행금액
                            End If

                            cls누계.대변금액 = cls누계.대변금액 + p현금출금금액
                            cls누계_전일.대변금액 = cls누계_전일.대변금액 + p현금출금금액
                            cls누계_월.대변금액 = cls누계_월.대변금액 + p현금출금금액
                    End Select
                    ' All three 잔액 values move by the same net amount. The day and month balances
                    ' thus show net movement, while cls누계.잔액 remains the running balance.
                    cls누계.잔액 = cls누계.잔액 + (p현금입금금액 - p현금출금금액)
                    cls누계_전일.잔액 = cls누계_전일.잔액 + (p현금입금금액 - p현금출금금액)
                    cls누계_월.잔액 = cls누계_월.잔액 + (p현금입금금액 - p현금출금금액)

                    Select Case str전표종류
                        ' Here the cash totals in 검색조건 take the derived in and out amounts. An 입금
                        ' with account 현금 and a bank amount on a deposit account therefore adds to
                        ' both d현금수입 and d현금지출.
                        Case cls전표종류.입금
                            With 검색조건
                                .d현금수입 = .d현금수입 + p현금입금금액
                                .d현금지출 = .d현금지출 + p현금출금금액
                            End With

                        Case cls전표종류.출금
                            With 검색조건
                                .d현금수입 = .d현금수입 + p현금입금금액
                                .d현금지출 = .d현금지출 + p현금출금금액
                                .d부가세대급금 = .d부가세대급금 + p부가세
                            End With

                        Case cls전표종류.매입
                            With 검색조건
                                .d매입금액 = .d매입금액 + p공급가액
                                .d현금수입 = .d현금수입 + p현금입금금액
                                .d현금지출 = .d현금지출 + p현금출금금액
                                .d부가세대급금 = .d부가세대급금 + p부가세
                                .d운반비 = .d운반비 + p운반비
                            End With

                        Case cls전표종류.매출, cls전표종류.AS선출고
                            With 검색조건
                                .d매출금액 = .d매출금액 + p공급가액
                                .d현금수입 = .d현금수입 + p현금입금금액
                                .d현금지출 = .d현금지출 + p현금출금금액
                                .d부가세예수금 = .d부가세예수금 + p부가세
                                .d운반비예수금 = .d운반비예수금 + p운반비
                            End With

                    End Select

                    ' The voucher row shows 적요, an empty 수량, 공급가액 as 금액, the derived in and out
                    ' amounts, and the balance after this voucher.
                    str적요 = Trim(cls공통.checknull(rowT("적요"), "S"))
                    str수량 = ""
                    str금액 = cls작업환경.format_internal(p공급가액)
                    str입금금액 = cls작업환경.format_internal(p현금입금금액)
                    str출금금액 = cls작업환경.format_internal(p현금출금금액)

                    str현금잔액 = cls작업환경.format_internal(cls누계.잔액)


                    ' 화면배열 설정 및 출력
                    spread현금일보.ActiveSheet.AddRows(i눈금행, 1)
                    ' The row has just been inserted at i눈금행, and the helper writes only the
                    ' non-empty values into it.
                    Call setRowValueSpread현금일보(rowT, spread현금일보, strFieldsArray, COL_COUNT, i눈금행,
                                                    str상대계정코드, str적요, str수량, str금액, str입금금액, str출금금액, str현금잔액)


                    i눈금행 = i눈금행 + 1


                    ' Begin 부가세 별도 출력
                    If p부가세 <> 0 Then
                        ' The VAT row has blank in and out amounts and repeats the balance after
                        ' this voucher.
                        str적요 = "부가세"
                        str금액 = cls작업환경.format_internal(p부가세)

                        str입금금액 = ""
                        str출금금액 = ""
                        str현금잔액 = cls작업환경.format_internal(cls누계.잔액)

                        ' 화면배열 설정 및 출력
                        spread현금일보.ActiveSheet.AddRows(i눈금행, 1)
                        Call setRowValueSpread현금일보(rowT, spread현금일보, strFieldsArray, COL_COUNT, i눈금행,
                                                        str상대계정코드, str적요, str수량, str금액, str입금금액, str출금금액, str현금잔액)


                        i눈금행 = i눈금행 + 1
                    End If
                    ' End   부가세 별도 출력

                    ' Begin 운반비 별도 출력
                    Select Case str전표종류
                        ' Freight and item rows apply to a shorter list of types than in
                        ' loadSpread전표일보, and only to vouchers that passed the cash filter.
                        Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.재고조정

                            If p운반비 <> 0 Then
                                str적요 = "운반비"
                                str금액 = cls작업환경.format_internal(p운반비)

                                str입금금액 = ""
                                str출금금액 = ""
                                str현금잔액 = cls작업환경.format_internal(cls누계.잔액)

                                ' 화면배열 설정 및 출력
                                spread현금일보.ActiveSheet.AddRows(i눈금행, 1)
                                Call setRowValueSpread현금일보(rowT, spread현금일보, strFieldsArray, COL_COUNT, i눈금행,
                                                                str상대계정코드, str적요, str수량, str금액, str입금금액, str출금금액, str현금잔액)


                                i눈금행 = i눈금행 + 1
                            End If

                            ' End   운반비 별도 출력

                            ' Begin 상세금액 출력
                            If g_작업환경.DB분리여부_상품마스터 = True Then
                                ' With a separate product master, the name and specification
                                ' columns are added only when mapped, and the join uses the mapped
                                ' key column.
                                With g_작업환경.m_cls상품마스터_필드정보
                                    strSQL = "select 입출.*"
                                    If .상품명 <> "" Then
                                        strSQL = strSQL & ",상품." & .상품명 & " as 상품명"
                                    End If
                                    If .상품규격 <> "" Then
                                        strSQL = strSQL & ",상품." & .상품규격 & " as 상품규격"
                                    End If
                                    strSQL = strSQL & " from " & cls매입매출장.TBLNAME_매입매출장 & " as 입출" _
                                        & " left join " & cls상품마스터.TBLNAME_상품마스터 & " as 상품" _
                                        & " on (입출.상품코드=상품." & .상품코드 & ")" _
                                        & " where " _
                                        & "     입출.자료종류='0'" _
                                        & " and 입출.거래일자=" & DATE_QT & str거래일자 & DATE_QT _
                                        & " and 입출.전표번호=" & cls공통.checknull(rowT("전표번호"), "N") _
                                        & " order by 입출.ID"
                                End With
                            Else
                                ' Otherwise the standard product column names are used directly.
                                strSQL = "select 입출.*,상품.상품명,상품.상품규격 from " & cls매입매출장.TBLNAME_매입매출장 & " as 입출" _
                                    & " left join " & cls상품마스터.TBLNAME_상품마스터 & " as 상품" _
                                    & " on (입출.상품코드=상품.상품코드)" _
                                    & " where " _
                                    & "     입출.자료종류='0'" _
                                    & " and 입출.거래일자 = " & DATE_QT & str거래일자 & DATE_QT _
                                    & " and 입출.전표번호=" & cls공통.checknull(rowT("전표번호"), "N") _
                                    & " order by 입출.ID"
                            End If

                            ' The main query's parameters are cleared from the shared command,
                            ' because this text inlines its values and has no placeholders.
                            oCmd.Parameters.Clear()
                            oCmd.CommandText = strSQL
                            If oDS.Tables("매입매출장") Is Nothing = False Then
                                oDS.Tables("매입매출장").Clear()
                            End If
                            oDa.Fill(oDS, "매입매출장")

                            ' Each item row is inserted and filled in turn, with the product name
                            ' as 적요 and blank in and out amounts.
                            For j = 0 To oDS.Tables("매입매출장").Rows.Count - 1
                                row마지막자료 = oDS.Tables("매입매출장").Rows(j)

                                str적요 = cls공통.checknull(row마지막자료("상품명"), "S")
                                str수량 = cls공통.checknull(row마지막자료("수량"), "D")
                                str금액 = cls공통.checknull(row마지막자료("합계금액"), "D")

                                str입금금액 = ""
                                str출금금액 = ""
                                str현금잔액 = cls작업환경.format_internal(cls누계.잔액)

                                ' 화면배열 설정 및 출력
                                spread현금일보.ActiveSheet.AddRows(i눈금행, 1)
                                Call setRowValueSpread현금일보(rowT, spread현금일보, strFieldsArray, COL_COUNT, i눈금행,
                                                                str상대계정코드, str적요, str수량, str금액, str입금금액, str출금금액, str현금잔액)

                                ' Column 4 of each item row is coloured blue.
                                spread현금일보.ActiveSheet.Cells(i눈금행, 4).ForeColor = Color.Blue

                                i눈금행 = i눈금행 + 1
                            Next

                            ' End   상세금액 출력
                    End Select
                End If

            Next i
            ' If no voucher qualified, the sheet ends up with a single 이월 row holding the opening
            ' balance.
            If i눈금행 = 0 Then
                spread현금일보.ActiveSheet.Rows.Add(i눈금행, 1)
                spread현금일보.ActiveSheet.Rows(i눈금행).ForeColor = myCOLOR.FCOLOR_이월
                spread현금일보.ActiveSheet.Cells(i눈금행, 4).Text = "이월"
                spread현금일보.ActiveSheet.Cells(i눈금행, 9).Text = cls작업환경.format_internal(cls누계.잔액)
                i눈금행 = i눈금행 + 1
            Else
                ' Otherwise the last day and month are closed, and a 누계 row gives the whole
                ' range's in, out and final balance.
                spread현금일보.ActiveSheet.Rows.Add(i눈금행, 1)
                spread현금일보.ActiveSheet.Rows(i눈금행).BackColor = myCOLOR.COLOR_일계
                spread현금일보.ActiveSheet.Cells(i눈금행, 4).Text = "일계"
                spread현금일보.ActiveSheet.Cells(i눈금행, 7).Text = cls작업환경.format_internal(cls누계_전일.차변금액)
                spread현금일보.ActiveSheet.Cells(i눈금행, 8).Text = cls작업환경.format_internal(cls누계_전일.대변금액)
                spread현금일보.ActiveSheet.Cells(i눈금행, 9).Text = cls작업환경.format_internal(cls누계_전일.잔액)
                i눈금행 = i눈금행 + 1

                spread현금일보.ActiveSheet.Rows.Add(i눈금행, 1)
                spread현금일보.ActiveSheet.Rows(i눈금행).BackColor = myCOLOR.COLOR_월계
                spread현금일보.ActiveSheet.Cells(i눈금행, 4).Text = "월계"
                spread현금일보.ActiveSheet.Cells(i눈금행, 7).Text = cls작업환경.format_internal(cls누계_월.차변금액)
                spread현금일보.ActiveSheet.Cells(i눈금행, 8).Text = cls작업환경.format_internal(cls누계_월.대변금액)
                spread현금일보.ActiveSheet.Cells(i눈금행, 9).Text = cls작업환경.format_internal(cls누계_월.잔액)
                i눈금행 = i눈금행 + 1

                spread현금일보.ActiveSheet.Rows.Add(i눈금행, 1)
                ' 누계 uses cls누계, whose 잔액 includes the opening balance, unlike the day and month
                ' rows.
                spread현금일보.ActiveSheet.Rows(i눈금행).BackColor = myCOLOR.COLOR_누계
                spread현금일보.ActiveSheet.Cells(i눈금행, 4).Text = "누계"
                spread현금일보.ActiveSheet.Cells(i눈금행, 7).Text = cls작업환경.format_internal(cls누계.차변금액)
                spread현금일보.ActiveSheet.Cells(i눈금행, 8).Text = cls작업환경.format_internal(cls누계.대변금액)
                spread현금일보.ActiveSheet.Cells(i눈금행, 9).Text = cls작업환경.format_internal(cls누계.잔액)
                i눈금행 = i눈금행 + 1
            End If
        Catch ex As Exception
            ' On failure the cursor is reset before the message box, the rows already written stay
            ' on the sheet, and the method returns False.
            spread현금일보.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox(ex.ToString, MsgBoxStyle.Critical)

            bResult = False
        End Try

        oDS = Nothing
        oDa = Nothing
        oCmd = Nothing

        spread현금일보.Cursor = System.Windows.Forms.Cursors.Default
        spread현금일보.Enabled = True

        Return bResult
    End Function
End Module
