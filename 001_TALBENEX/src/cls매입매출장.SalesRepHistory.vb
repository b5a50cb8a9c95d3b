' Reads and writes the 매입매출장 ledger table: it fills a spread grid with transactions grouped by
' 고객담당자, looks up recent unit prices for a customer, product and slip type, sets 창고번호 on every
' ledger row, checks whether a later 매입 or 재고조정 row exists for this instance's product, and writes
' a per-date purchase-price record from this instance's fields. Most methods first check
' DatabaseManager.g_canDoQuery, take a command from setodbcCmd and release it with resetodbcCmd.
' SQL is built by string concatenation, with single quotes in values doubled. Product, category
' and customer column names come from the field-info objects in Common.g_작업환경, so the shape of the
' SELECT changes with that configuration.
Imports System.Data.SqlClient
Imports System.Data.Odbc
Partial Public Class cls매입매출장


    ''' <summary>
    ''' Fills the grid and also writes into 검색조건: initResult resets it, then n자료개수 and the 매출/매입
    ''' amount totals are set from the rows read. Returns False with a message when the query gate
    ''' refuses. Any error is wrapped and rethrown to the caller. sb1 is optional: when it is
    ''' Nothing, no status text or progress bar is used.
    ''' </summary>
    Public Function loadSpread영업사원별거래내역(ByVal scrid As String _
              , ByRef sb1 As StatusBar _
              , ByRef spread As FarPoint.Win.Spread.FpSpread _
              , ByRef 검색조건 As cls매입매출장검색조건 _
              , ByVal str고객담당자 As String) As Boolean
        Dim a_sql As New OdbcDataAdapter
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim row_index As Integer
        Dim col_index As Integer
        Dim strRowData As String
        Dim dValue As Double

        Dim rowcount_data As Integer

        Dim cmd As OdbcCommand
        Dim dtr As OdbcDataReader

        loadSpread영업사원별거래내역 = True

        ' Only rows whose 폐기여부 equals this value ('N') are selected, so discarded rows never reach
        ' the grid.
        Dim b폐기포함 As String = "N"

        Dim strTitle As String
        Dim pb As ProgressBar
        ' The progress bar exists only when a status bar is given, and every later use of pb is
        ' guarded by the same sb1 check.
        If sb1 Is Nothing = False Then
            pb = cls공통.newProgressBar(Nothing)
            pb.Parent = sb1
            pb.Visible = False
        End If

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbOKOnly + vbInformation)
                Return False
            End If

            ' The grid is emptied before querying, so if the query fails no rows from an earlier
            ' search remain.
            spread.ActiveSheet.RowCount = 0

            검색조건.initResult()

            ' The "전체" choice becomes an empty string, and an empty value skips the 고객담당자 filter
            ' further down.
            If Trim(str고객담당자) = "전체" Then str고객담당자 = ""

            DatabaseManager.setodbcCmd(cmd, dtr)
            cmd.CommandTimeout = Common.g_작업환경.DB_TIMEOUT_집계
            Dim str거래처코드 As String = Common.g_작업환경.m_cls거래처마스터_필드정보.거래처코드
            Dim str고객담당자필드 As String = Common.g_작업환경.m_cls거래처마스터_필드정보.고객담당자

            Dim fi_상품 As cls상품마스터_필드정보 = Common.g_작업환경.m_cls상품마스터_필드정보
            strTitle = "SELECT "
            strTitle = strTitle & " 수불.거래일자, 수불.전표번호, 수불.전표종류, 수불.상품코드, 수불.수량, 수불.단가, 수불.수량 * 수불.단가 as 금액 "
            strTitle = strTitle & ", 수불.거래처코드"
            ' When no category column is configured, empty literals are selected instead. This
            ' keeps the 상품분류코드 and 상품분류명 result columns present for the by-name reads in the loop
            ' below.
            If fi_상품.상품분류코드 <> "" Then
                strTitle = strTitle & ", 상품." & fi_상품.상품분류코드 & " AS 상품분류코드"

                Dim fi_상품분류 As cls상품분류_필드정보 = Common.g_작업환경.m_cls상품분류_필드정보
                ' The category name is read from the category table only when both 분류코드 and 분류명
                ' are configured. The alias is left off when the configured column is already
                ' named 상품분류명.
                If (fi_상품분류.분류코드 = "" Or fi_상품분류.분류명 = "") = False Then
                    strTitle = strTitle & ", 분류." & fi_상품분류.분류명
                    If fi_상품분류.분류명 <> "상품분류명" Then strTitle = strTitle & " as 상품분류명"
                Else
                    strTitle = strTitle & ", '' as 상품분류명"
                End If
                fi_상품분류 = Nothing
            Else
                strTitle = strTitle & ", '' as 상품분류코드"
                strTitle = strTitle & ", '' as 상품분류명"
            End If
            If fi_상품.상품명 <> "" Then
                strTitle = strTitle & ", 상품." & fi_상품.상품명 & " as 상품명"
            Else
                strTitle = strTitle & ", '' as 상품명"
            End If
            ' b거래처별_영업담당 takes the representative from table B (the credit-limit table) instead of
            ' the ledger row. The same flag also picks the join, the filter and the ORDER BY
            ' column, so all four places must agree.
            If 검색조건.b거래처별_영업담당 Then
                strTitle = strTitle & ", B.고객담당자"
            Else
                strTitle = strTitle & ", 수불.고객담당자"
            End If

            Dim fi_거래처 As cls거래처마스터_필드정보 = Common.g_작업환경.m_cls거래처마스터_필드정보

            ' Each customer column follows one pattern: the configured column, aliased only when
            ' its name differs, or an empty literal when it is not configured.
            If fi_거래처.거래처명 <> "" Then
                strTitle = strTitle & ", 거래처." & fi_거래처.거래처명
                If fi_거래처.거래처명 <> "거래처명" Then strTitle = strTitle & " as 거래처명"
            Else
                strTitle = strTitle & ", '' as 거래처명"
            End If
            If fi_거래처.상호 <> "" Then
                strTitle = strTitle & ", 거래처." & fi_거래처.상호
                If fi_거래처.상호 <> "상호" Then strTitle = strTitle & " as 상호"
            Else
                strTitle = strTitle & ", '' as 상호"
            End If
            If fi_거래처.전화 <> "" Then
                strTitle = strTitle & ", 거래처." & fi_거래처.전화
                If fi_거래처.전화 <> "전화" Then strTitle = strTitle & " as 전화"
            Else
                strTitle = strTitle & ", '' as 전화"
            End If
            If fi_거래처.주소 <> "" Then
                strTitle = strTitle & ", 거래처." & fi_거래처.주소
                If fi_거래처.주소 <> "주소" Then strTitle = strTitle & " as 주소"
            Else
                strTitle = strTitle & ", '' as 주소"
            End If
            fi_거래처 = Nothing


            strTitle = strTitle & " FROM " & TBLNAME_매입매출장 & " AS 수불"
            If 검색조건.b거래처별_영업담당 Then
                strTitle = strTitle & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS B ON 수불.거래처코드=B.거래처코드"
            End If
            strTitle = strTitle & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON 수불.상품코드=상품." & fi_상품.상품코드
            If fi_상품.상품분류코드 <> "" Then
                Dim str상품분류코드 As String = fi_상품.상품분류코드
                Dim fi_상품분류 As cls상품분류_필드정보 = Common.g_작업환경.m_cls상품분류_필드정보
                ' The category join needs only 분류코드. The SELECT above also needs 분류명, so with 분류명
                ' empty the join is made but its name column is not read.
                If fi_상품분류.분류코드 <> "" Then
                    strTitle = strTitle & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품." & str상품분류코드 & "=분류." & fi_상품분류.분류코드
                End If
                fi_상품분류 = Nothing
            End If
            Dim fi_거래처2 As cls거래처마스터_필드정보 = Common.g_작업환경.m_cls거래처마스터_필드정보
            strTitle = strTitle & " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처 ON 수불.거래처코드=거래처." & fi_거래처2.거래처코드
            fi_거래처2 = Nothing

            strTitle = strTitle & " WHERE "
            ' Both date bounds are inclusive. Each date is rendered with ToShortDateString and
            ' wrapped in DatabaseManager.DATE_QT.
            strTitle = strTitle & "     수불.자료종류='0'"
            strTitle = strTitle & " AND 수불.거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
            strTitle = strTitle & " AND 수불.거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DatabaseManager.DATE_QT

            strTitle = strTitle & " and 수불.폐기여부='" & b폐기포함 & "'"

            If str고객담당자 <> "" Then
                If 검색조건.b거래처별_영업담당 Then
                    ' Doubling single quotes keeps a representative name containing ' inside the
                    ' SQL string literal.
                    strTitle = strTitle & " and B.고객담당자='" & Replace(str고객담당자, "'", "''") & "'"
                Else
                    strTitle = strTitle & " and 수불.고객담당자='" & Replace(str고객담당자, "'", "''") & "'"
                End If
            End If
            ' Rows are sorted by representative, then by date and slip number, so each
            ' representative's transactions appear together and in time order.
            strTitle = strTitle & " ORDER BY "
            If 검색조건.b거래처별_영업담당 Then
                strTitle = strTitle & " B.고객담당자"
            Else
                strTitle = strTitle & " 수불.고객담당자"
            End If
            strTitle = strTitle & ", 수불.거래일자, 수불.전표번호"

            fi_상품 = Nothing

            cmd.CommandText = strTitle

            If sb1 Is Nothing = False Then
                sb1.Text = "검색중..."
                Application.DoEvents()
            End If
            dt.Clear()
            a_sql.SelectCommand = cmd
            ' The whole result is loaded into memory before any grid cell is written.
            a_sql.Fill(dt)
            If sb1 Is Nothing = False Then
                sb1.Text = ""
                pb.Show()
                Application.DoEvents()
            End If
            rowcount_data = dt.Rows.Count
            검색조건.n자료개수 = rowcount_data
            ' The grid is pre-sized to the row count. row_index goes up once per data row, so for
            ' these rows the AddRows guard below does not fire.
            spread.ActiveSheet.RowCount = rowcount_data

            Dim s전표종류 As String = ""

            row_index = 0

            For index_data As Integer = 0 To rowcount_data - 1
                dr = dt.Rows(index_data)

                If sb1 Is Nothing = False Then
                    ' The bar is updated only when the rounded percentage is a multiple of 10.
                    ' With 250 rows, index 25 gives 10 and index 26 gives CInt(10.4)=10, so both
                    ' update; index 27 gives 11 and is skipped. With zero rows the loop never
                    ' runs, so there is no division by zero.
                    If CInt((index_data / rowcount_data) * 100) Mod 10 = 0 Then
                        pb.Value = CInt((index_data / rowcount_data) * 100)
                        Application.DoEvents()
                    End If
                End If

                If row_index >= spread.ActiveSheet.RowCount Then spread.ActiveSheet.AddRows(row_index, 1)

                s전표종류 = cls공통.checknull(dr("전표종류"), "S")

                dValue = 0
                ' There are fourteen grid columns. Field names come from strFieldArray_영업사원별거래내역
                ' by column index. Column 2 shows the slip-type name rather than the stored code.
                For col_index = 0 To 13
                    strRowData = ""
                    Select Case col_index
                        Case 2
                            strRowData = cls전표.get전표종류명(s전표종류)
                        Case 6 '수량
                            dValue = cls공통.checknull(dr(strFieldArray_영업사원별거래내역(col_index)), "D")
                            strRowData = cls작업환경.format_internal_qty(dValue)
                        Case 7 '단가
                            dValue = cls공통.checknull(dr(strFieldArray_영업사원별거래내역(col_index)), "D")
                            strRowData = cls작업환경.format_internal_price(dValue)
                        Case 8 '금액
                            dValue = cls공통.checknull(dr(strFieldArray_영업사원별거래내역(col_index)), "D")
                            ' Only 매출 and AS선출고 rows add to the sales total, and only 매입 rows add
                            ' to the purchase total. For example, a 매출 row with 수량 3 and 단가 1,000
                            ' adds 3,000 to 매출금액합계; any other type is shown but not summed.
                            Select Case s전표종류
                                Case cls전표종류.매출, cls전표종류.AS선출고
                                    검색조건.매출금액합계 += dValue
                                Case cls전표종류.매입
                                    검색조건.매입금액합계 += dValue
                                Case Else
                            End Select
                            strRowData = cls작업환경.format_internal(dValue)
                        Case Else
                            dValue = 0 ' 문자열일경우 계산은 0이다.
                            ' A column with no mapped field name stays blank in the grid.
                            If strFieldArray_영업사원별거래내역(col_index) <> "" Then
                                strRowData = cls공통.checknull(dr(strFieldArray_영업사원별거래내역(col_index)), "S")
                            End If
                    End Select
                    spread.ActiveSheet.Cells(row_index, col_index).Text = strRowData
                Next

                row_index += 1
            Next
            dt.Clear()

        Catch ex As Exception
            loadSpread영업사원별거래내역 = False

            ' The command is released here before the rethrow. The normal path releases it after
            ' the Try block.
            DatabaseManager.resetodbcCmd(cmd, dtr)

            If (sb1 Is Nothing = False) Then
                pb.Visible = False
            End If

            If (sb1 Is Nothing = False) Then
                sb1.Refresh()
            End If

            ' Only the text of the original exception, including its stack trace, survives inside
            ' the new exception's message.
            Throw New Exception(ex.ToString)
        End Try


        DatabaseManager.resetodbcCmd(cmd, dtr)

        If (sb1 Is Nothing = False) Then pb.Visible = False
        If (sb1 Is Nothing = False) Then sb1.Refresh()
    End Function

    '품목별 거래내역 조회
    '한건의 레코드
    Public Function get최근거래단가(ByVal scrid As String _
        , ByVal str거래처코드 As String _
        , ByVal str상품코드 As String _
        , ByVal str전표종류 As String _
        , ByRef d최근단가 As Double _
        , ByRef b부가세포함 As Boolean _
        ) As Boolean

        ' Returns the single latest price through d최근단가 and b부가세포함. Both are reset first, so a
        ' refusal, an error or no match leaves 0 and False. Errors are shown through disErrMsg and
        ' not rethrown.
        get최근거래단가 = True

        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Dim strSQL As String
        Dim strTitle1 As String
        Dim strTitle2 As String
        Dim str마지막날 As String

        Dim d부가세 As Double = 0

        ' The fallback end date is 31 December of the year before 작업일자. A 작업일자 in year Y gives
        ' (Y-1)-12-31.
        str마지막날 = DatabaseManager.DATE_QT & Format(Common.g_작업환경.작업일자.Year - 1, "0000") & "-12-31" & DatabaseManager.DATE_QT

        Try
            d최근단가 = 0
            b부가세포함 = False

            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbOKOnly + vbInformation)
                Return False
            End If

            strTitle1 = ""
            strTitle2 = ""

            DatabaseManager.setodbcCmd(cmd, rs)


            strTitle2 = "SELECT B.거래일자, B.전표번호, B.거래처코드, B.상품코드, B.수량, B.단가, B.부가세"
            ' The derived table takes MAX(ID) over the matching rows, so "latest" means the
            ' highest ID, not the latest 거래일자. The CASE yields 0 instead of NULL when nothing
            ' matches.
            strTitle2 = strTitle2 & " FROM (SELECT (CASE WHEN MAX(ID) IS NULL THEN 0 ELSE MAX(ID) END) AS BS_MAX_ID FROM " & TBLNAME_매입매출장
            strTitle2 = strTitle2 & "   WHERE "
            strTitle2 = strTitle2 & "        자료종류='0'"

            ' The date range goes in strTitle1, between the subquery's WHERE and the shared
            ' filters. This lets the second attempt swap only the range.
            strTitle1 = "    AND 거래일자 >=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초 & DatabaseManager.DATE_QT
            strTitle1 = strTitle1 & "    AND 거래일자 <=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재 & DatabaseManager.DATE_QT

            ' The customer, product, slip-type and discard filters, plus the join back to the
            ' ledger, are kept in strSQL so both attempts reuse them.
            strSQL = strSQL & "   AND 거래처코드='" & Replace(str거래처코드, "'", "''") & "'"
            strSQL = strSQL & "   AND 상품코드='" & Replace(str상품코드, "'", "''") & "'"
            strSQL = strSQL & "   AND 전표종류='" & Replace(str전표종류, "'", "''") & "'"
            strSQL = strSQL & "   AND 폐기여부='" & "N" & "'"
            strSQL = strSQL & " ) A"
            strSQL = strSQL & " INNER JOIN " & TBLNAME_매입매출장 & " B ON A.BS_MAX_ID=B.ID"

            strTitle1 = strTitle2 & strTitle1 & strSQL
            cmd.CommandText = strTitle1
            rs = cmd.ExecuteReader

            ' When nothing matches between the 기초 and 현재 dates, the query is rerun with no lower
            ' bound, up to the end of the previous year.
            If rs.HasRows = False Then
                rs.Close()
                strTitle1 = "   AND 거래일자 <=" & str마지막날
                strTitle1 = strTitle2 & strTitle1 & strSQL
                cmd.CommandText = strTitle1
                rs = cmd.ExecuteReader
            End If

            If rs.HasRows Then
                rs.Read()
                d최근단가 = cls공통.checknull(rs("단가"), "D")
                d부가세 = cls공통.checknull(rs("부가세"), "D")
                ' Any nonzero 부가세 on the chosen row marks its price as VAT-included.
                If d부가세 <> 0 Then
                    b부가세포함 = True
                End If
            End If


            rs.Close()
        Catch ex As Exception
            get최근거래단가 = False

            DatabaseManager.resetodbcCmd(cmd, rs)

            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try


        DatabaseManager.resetodbcCmd(cmd, rs)
    End Function

    '품목별 거래내역 조회
    '최대 10개까지의 레코드
    Public Function get최근거래단가(ByVal scrid As String _
        , ByVal b지정거래처 As Boolean _
        , ByVal str거래처코드 As String _
        , ByVal str상품코드 As String _
        , ByVal str전표종류 As String _
        , ByVal b부가세계산 As Boolean _
        , ByRef d최근단가() As Double _
        ) As Boolean

        ' Fills d최근단가 with up to ten prices, newest first. The choice of customer is set by
        ' b지정거래처. Prices are converted to or from VAT-included form when the environment setting
        ' asks for it. Errors are reported through disErrMsg, and the function then returns False.
        get최근거래단가 = True

        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Dim strTitle2 As String
        Dim str마지막날 As String

        Dim n_index As Int32

        Dim d부가세 As Double = 0
        Dim b부가세포함 As Boolean = False

        str마지막날 = DatabaseManager.DATE_QT & Format(Common.g_작업환경.작업일자.Year - 1, "0000") & "-12-31" & DatabaseManager.DATE_QT

        Try
            ' Emptying the array first means a refusal or an early error hands back a zero-length
            ' array.
            ReDim d최근단가(-1)

            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbOKOnly + vbInformation)
                Return False
            End If


            Dim strTop As String = ""
            Dim strTop2 As String = ""

            DatabaseManager.setodbcCmd(cmd, rs)

            ' MySQL gets LIMIT at the end of the statement; other databases get TOP after SELECT.
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                strTop2 = " LIMIT 10 "
            Else
                strTop = " TOP 10 "
            End If

            strTitle2 = "SELECT " & strTop & " 거래일자, 전표번호, 거래처코드, 상품코드, 수량, 단가, 부가세"
            strTitle2 = strTitle2 & " FROM " & TBLNAME_매입매출장
            strTitle2 = strTitle2 & "   WHERE "
            strTitle2 = strTitle2 & "        자료종류='0'"

            strTitle2 = strTitle2 & "   AND 거래일자 <=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재 & DatabaseManager.DATE_QT

            ' True keeps only this customer's rows; False keeps every other customer's rows, which
            ' gives other customers' prices for the same product.
            If b지정거래처 Then
                strTitle2 = strTitle2 & "   AND 거래처코드='" & Replace(str거래처코드, "'", "''") & "'"
            Else
                strTitle2 = strTitle2 & "   AND 거래처코드 <> '" & Replace(str거래처코드, "'", "''") & "'"
            End If

            strTitle2 = strTitle2 & "   AND 상품코드='" & Replace(str상품코드, "'", "''") & "'"
            strTitle2 = strTitle2 & "   AND 전표종류='" & Replace(str전표종류, "'", "''") & "'"
            strTitle2 = strTitle2 & "   AND 폐기여부='" & "N" & "'"
            ' Newest first by date and then slip number, so index 0 holds the most recent price.
            strTitle2 = strTitle2 & " ORDER BY 거래일자 DESC, 전표번호 DESC"
            strTitle2 = strTitle2 & strTop2

            cmd.CommandText = strTitle2
            rs = cmd.ExecuteReader

            n_index = 0
            ReDim d최근단가(9)
            While rs.Read
                ' This guard stops filling at ten entries whatever the database returns.
                If n_index > 9 Then Exit While
                b부가세포함 = False
                d최근단가(n_index) = cls공통.checknull(rs("단가"), "D")
                d부가세 = cls공통.checknull(rs("부가세"), "D")
                If d부가세 <> 0 Then
                    b부가세포함 = True
                End If

                '단가의 부가세 가격 처리
                If Common.g_작업환경.b부가세포함단가 Then
                    ' Conversion runs only when the environment uses VAT-included prices and the
                    ' row disagrees with b부가세계산. With a rate of 10, a net 1,000 becomes
                    ' round(1000*110/100)=1,100; in the reverse case 1,100/(110/100) gives 1,000.
                    If b부가세계산 And b부가세포함 = False Then  '매입장의 단가에 부가세를 포함하지 않는 상태이다.
                        'Jul 19, 2004부터 단가에 부가세를 포함하여 가져온다.
                        If Common.g_작업환경.d부가세율 <> 0 Then d최근단가(n_index) = cls작업환경.round_internal(d최근단가(n_index) * (Common.g_작업환경.d부가세율 + 100) / 100)
                    ElseIf b부가세계산 = False And b부가세포함 Then
                        '(주의)본 소프트웨어에서는 단가에 부가세가 포함되어 있지 않은 상태만 지정할 수 있다.
                        If Common.g_작업환경.d부가세율 <> 0 Then d최근단가(n_index) = cls작업환경.round_internal(d최근단가(n_index) / ((100 + Common.g_작업환경.d부가세율) / 100))
                    End If
                End If

                n_index += 1
            End While
            ' When fewer than ten rows are found, the slot after the last filled entry is set to
            ' 0, marking where the prices end.
            If n_index <= 9 Then d최근단가(n_index) = 0

            rs.Close()
        Catch ex As Exception
            get최근거래단가 = False

            DatabaseManager.resetodbcCmd(cmd, rs)

            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try


        DatabaseManager.resetodbcCmd(cmd, rs)
    End Function

    Public Function updateAll창고번호(ByVal n창고번호 As Int32) As Boolean
        Dim cmd As OdbcCommand
        Dim dtr As OdbcDataReader

        updateAll창고번호 = True
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbOKOnly + vbInformation)
                ' When the query gate refuses, the function returns False without updating
                ' anything.
                updateAll창고번호 = False
                Exit Try
            End If

            DatabaseManager.setodbcCmd(cmd, dtr)

            ' There is no WHERE clause, so every row in the ledger table gets the same 창고번호.
            Dim strSQL As String = "UPDATE " & TBLNAME_매입매출장
            strSQL = strSQL & " SET 창고번호=" & n창고번호
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            updateAll창고번호 = False

            DatabaseManager.resetodbcCmd(cmd, dtr)

            ' The error is wrapped and rethrown after the command is released, so the caller must
            ' handle it.
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(cmd, dtr)

    End Function

    ''' <summary>
    ''' bVal comes back True when no later 매입 or 재고조정 row exists for this product. The return value
    ''' is True only when the query itself ran; an error is rethrown.
    ''' </summary>
    Public Function isLastBuySlip(ByRef bVal As Boolean) As Boolean
        Dim cmd As OdbcCommand
        Dim dtr As OdbcDataReader

        isLastBuySlip = False
        bVal = True

        Try
            DatabaseManager.setodbcCmd(cmd, dtr)

            '거래일자 > 현재 AND 거래일자=현재 AND 전표번호 > 현재 AND 상품코드 AND 종류(매입,재고조정)
            Dim strSQL As String = "SELECT ID FROM " & TBLNAME_매입매출장
            strSQL = strSQL & " WHERE 자료종류='0'"
            ' "Later" means a later trade date, or the same date with a higher slip number. The
            ' check uses this instance's 거래일자, 전표번호 and 상품코드. Discarded rows are left out.
            strSQL = strSQL & " AND (거래일자 > " & cls공통.getStrDate(거래일자, True)
            strSQL = strSQL & "        OR (거래일자 = " & cls공통.getStrDate(거래일자, True)
            strSQL = strSQL & "            AND 전표번호 > " & CStr(전표번호)
            strSQL = strSQL & "        )"
            strSQL = strSQL & " )"
            ' Only purchase and stock-adjustment slips count as later buys. Sales rows never clear
            ' bVal.
            strSQL = strSQL & " AND 전표종류 IN ('" & cls전표종류.매입 & "'"
            strSQL = strSQL & "                , '" & cls전표종류.재고조정 & "')"
            strSQL = strSQL & " AND 상품코드='" & Replace(상품코드, "'", "''") & "'"
            strSQL = strSQL & " AND 폐기여부='N'"

            cmd.CommandText = strSQL
            dtr = cmd.ExecuteReader

            ' A single matching row is enough to set bVal to False; the rest are not read.
            If dtr.Read Then
                bVal = False
            End If
            dtr.Close()

            isLastBuySlip = True
        Catch ex As Exception

            DatabaseManager.resetodbcCmd(cmd, dtr)

            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(cmd, dtr)
    End Function

    ''' <summary>
    ''' Builds a purchase-price record from this instance's fields, starting from the earlier record
    ''' found by 거래일자, 전표번호 and 상품코드. Returns False when no earlier record is found or the write
    ''' fails, and True after a successful write. Errors are wrapped and rethrown.
    ''' </summary>
    Public Function update일자별매입가격() As Boolean
        Dim cls As cls상품일자별매입가격
        Dim d변경된수량, d변경된재고수량 As Double

        update일자별매입가격 = False

        cls = New cls상품일자별매입가격

        ' d변경된수량 holds the VAT multiplier, not a quantity: a rate of 10 gives (10+100)/100 = 1.1.
        d변경된수량 = (Common.g_작업환경.d부가세율 + 100) / 100
        d변경된재고수량 = 0

        Try
            With cls
                '거래일자별 입력인 경우 하나의 전표에 여러품목이 있는 경우가 있다.
                '또한 거레가 입력된 후에 다시 저장된다.
                'SYSTEM에서 발생되는 거래의 경우 하나의 전표에는 한가지 품목만 자장된다.
                '거래일자 + 전표번호 + 상품코드 PRIMARY
                If .get이전레코드(Me.거래일자, Me.전표번호, Me.상품코드) = False Then Exit Function
                ' The stock quantity is saved before initAll clears the fields, because the new
                ' stock figure is derived from it.
                d변경된재고수량 = .재고수량
                .initAll() '값들은 수기로 입력되는 경우가 잇으므로 읽어는 온다.
                '문자열, 날짜의 경우 공백이나 post_1900-01-01의 값을 가짐
                .거래일자 = Me.거래일자
                .전표번호 = Me.전표번호
                .상품코드 = Me.상품코드
                .전표종류 = Me.전표종류

                ' With VAT-included purchase prices, an 이전단가 of 1,100 gives 매입가격 1,000 and keeps
                ' 1,100 as the untaxed-split price; lowest and highest are then the VAT-included
                ' value. Otherwise 1,000 gives 1,100, and lowest and highest are the net value.
                If Common.g_작업환경.b부가세포함매입단가 Then
                    '부가세 포함
                    .매입가격세액미분리 = Me.이전단가
                    .매입가격 = cls작업환경.round_internal_단가(.매입가격세액미분리 / d변경된수량)
                    .매입최저가격 = .매입가격세액미분리
                    .매입최고가격 = .매입가격세액미분리
                Else
                    '부가세 별도
                    .매입가격 = Me.이전단가
                    .매입가격세액미분리 = cls작업환경.round_internal_단가(.매입가격 * d변경된수량)
                    .매입최저가격 = .매입가격
                    .매입최고가격 = .매입가격
                End If
                ' 단가 is treated as a net price when 부가세 is 0, or when 수량×단가 equals 공급가. Otherwise
                ' it is treated as VAT-included. For example, with 수량 2, 단가 550 and 공급가 1,000, the
                ' product 1,100 differs from 1,000, so 매출가격세액미분리 is 550 and 매출가격 is 500.
                If Me.부가세 = 0 Then
                    '부가세 포함
                    .매출가격 = Me.단가
                    .매출가격세액미분리 = cls작업환경.round_internal_단가(.매출가격 * d변경된수량)
                Else
                    If (Me.수량 * Me.단가 = Me.공급가) Then
                        '부가세 포함
                        .매출가격 = Me.단가
                        .매출가격세액미분리 = cls작업환경.round_internal_단가(.매출가격 * d변경된수량)
                    Else
                        '부가세 별도
                        .매출가격세액미분리 = Me.단가
                        .매출가격 = cls작업환경.round_internal_단가(.매출가격세액미분리 / d변경된수량)
                    End If
                End If
                .수량 = Me.수량
                ' The new stock is the earlier record's stock minus this row's quantity; for
                ' example, 50 − 5 gives 45.
                .재고수량 = d변경된재고수량 - .수량
                If .write매입가격레코드("") = False Then Exit Function
            End With

            update일자별매입가격 = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function

End Class
