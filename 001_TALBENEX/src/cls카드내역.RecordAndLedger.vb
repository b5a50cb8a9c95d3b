' Reads and writes card transaction rows in the card detail table over ODBC. It computes a card
' balance up to a reference date, fills a spreadsheet grid with a card ledger, and inserts or
' updates one card record. The ledger loader first asks get집계잔액 for the balance before its start
' date. It then lists the period's rows in date and slip order, keeping a running balance and
' adding a 월계 row at each month change. get집계잔액 sums either one business site's database or every
' site, as 조건_사업장코드 and 조건_b통합집계 decide. Each method takes its command from
' DatabaseManager.setodbcCmd, passes it to resetodbcCmd on both normal and failing exits, and
' rethrows errors as a new Exception carrying the original's full text.
Imports System.Data.Odbc

Partial Public Class cls카드내역
    ''' <summary>
    ''' DB명 and DB소유자 build the table prefix used in write카드내역레코드. When DB명 is empty the bare table
    ''' name is used, and DB소유자 is added only when DB명 is set.
    ''' </summary>
    Public DB명 As String
    Public DB소유자 As String
    Public ID As Long

    ''' <summary>
    ''' Column list for the insert in write카드내역레코드. Its order must match that insert's values
    ''' clause, including the order of its positional ? parameters.
    ''' </summary>
    Public Const 카드내역레코드필드 As String = "거래일자,자료종류,전표번호,전표종류,거래처코드,카드구분,카드번호,카드거래종류,적요,거래금액,입출금액,카드수수료율,카드수수료,비고,관련일자,관련전표번호,관련전표종류,입출금여부, 폐기여부"

    Public 거래일자 As Date
    Public 자료종류 As String
    Public 전표번호 As Integer
    Public 전표종류 As String
    Public 거래처코드 As String
    Public 카드번호 As String
    Public 카드거래종류 As String
    Public 적요 As String
    Public 카드수수료율 As Double
    Public 카드수수료 As Double
    Public 거래금액 As Double
    Public 입출금액 As Double
    Public 비고 As String
    Public 관련일자 As Date
    Public 관련전표번호 As Integer
    Public 관련전표종류 As String
    Public 입출금여부 As String
    Public 폐기여부 As String

    ''' <summary>
    ''' Returns in d잔액 the summed 거래금액 minus the summed 입출금액 of live rows up to dt기준일자. It builds
    ''' the card filters once, resolves which site database or databases to read, then runs one
    ''' aggregate query per site and adds up the results.
    ''' </summary>
    Public Function get집계잔액(ByVal str카드구분 As String, ByVal str카드번호 As String,
                            ByVal dt기준일자 As DateTime, ByRef d잔액 As Double,
                            Optional ByVal b날짜포함 As Boolean = False, Optional ByVal b판매카드만 As Boolean = True) As Boolean
        get집계잔액 = True

        Dim odCmd As OdbcCommand
        Dim odRd As OdbcDataReader
        Dim oda As New OdbcDataAdapter
        Dim dr As DataRow
        Dim dt As New DataTable

        Dim strSQL As String
        Dim strWhere As String
        Dim strSource As String = ""
        Dim lst조건값 As New List(Of String)

        ' Sale rows are summed from January 1 of the year before dt기준일자's year, so a reference
        ' date in year Y starts the scan at January 1 of Y-1. Purchase rows start instead at the
        ' date given by cls공통.getStr기초일자.
        Dim dt조회시작 As DateTime = DateTime.Parse(Format(dt기준일자.Year - 1, "0000") & "-01-01")
        Dim strDateEqual As String = "<"
        ' The reference day itself is left out unless b날짜포함 is set or the date is January 1; in
        ' those cases "<=" is used so that day counts.
        If b날짜포함 = True _
            Or (dt기준일자.Month = 1 And dt기준일자.Day = 1) Then
            strDateEqual = "<="
        End If

        Dim arrDBs() As String
        Dim arrSangho() As String

        Dim i As Integer
        Dim x As Integer
        Dim n사업장수 As Integer

        Dim d집계금액 As Double
        Dim d집계입출금액 As Double

        Dim cls사업장 As New cls사업장정보("")

        strSource = ""

        Try
            d잔액 = 0

            strWhere = ""
            If str카드구분 <> "" Then
                If strWhere <> "" Then strWhere += " and "
                ' Giving a card type turns b판매카드만 off, which lets the purchase branch join the
                ' sale and mixed queries; the 카드구분=? filter still limits rows to the given type.
                strWhere += " 카드구분=?" : b판매카드만 = False
                ' lst조건값 holds the values in the same order as the ? markers in strWhere, because
                ' ODBC binds parameters by position.
                lst조건값.Add(str카드구분)
            End If
            If str카드번호 <> "" Then
                If strWhere <> "" Then strWhere += " and "
                strWhere += " 카드번호=?"
                lst조건값.Add(str카드번호)
            End If
            ' Wrapping the filters in parentheses and prefixing "and" lets them follow any of the
            ' three WHERE forms built below.
            If strWhere <> "" Then strWhere = " and (" & strWhere & ")"


            If 조건_사업장코드 <> "" Then
                ' If the site record cannot be read, the Try is left early, so d잔액 stays 0 and the
                ' function still returns True.
                If cls사업장.read레코드(조건_사업장코드) = False Then Exit Try

                strSource = cls사업장.DB명
                If cls사업장.DB소유자명 <> "" Then
                    strSource += "." & cls사업장.DB소유자명
                End If
            Else
                ' Without a site code, the current working database is the source, and MSSQL gets
                ' the ".dbo" owner part.
                strSource = g_작업환경.DB명
                If g_작업환경.DB종류 = "MSSQL" Then
                    strSource += ".dbo"
                End If
            End If
            ' The trailing dot turns strSource into a prefix joined directly to the table name, in
            ' the same form as the arrDBs entries it is compared with below.
            strSource += "."

            DatabaseManager.setodbcCmd(odCmd, odRd)
            odCmd.CommandTimeout = 300

            '사업장 목록 확정
            strSQL = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
            strSQL += " ORDER BY 사업장코드"
            odCmd.CommandText = strSQL
            oda.SelectCommand = odCmd
            oda.Fill(dt)
            If dt.Rows.Count > 0 Then
                ReDim arrDBs(dt.Rows.Count - 1)
                ReDim arrSangho(dt.Rows.Count - 1)

                For x = 0 To dt.Rows.Count - 1
                    dr = dt.Rows(x)
                    If cls공통.checknull(dr("DB소유자명"), "S") <> "" Then
                        arrDBs(x) = cls공통.checknull(dr("DB명"), "S") & "." & cls공통.checknull(dr("DB소유자명"), "S")
                    Else
                        arrDBs(x) = cls공통.checknull(dr("DB명"), "S")
                    End If
                    arrDBs(x) &= "."

                    arrSangho(x) = cls공통.checknull(dr("사업장명"), "S")
                Next
            End If
            ' dt is reused for the per-site aggregates, so it is emptied here.
            dt.Clear()

            x = 0
            ' With no site rows, n사업장수 stays -1 and the loop below exits at once, leaving the
            ' balance at 0.
            n사업장수 = -1
            If arrDBs IsNot Nothing Then n사업장수 = UBound(arrDBs)

            ' For a single source, x moves to the site entry matching strSource, compared
            ' case-insensitively. If none matches, the For ends with x = n사업장수 + 1 and no query
            ' runs. In consolidated mode without a site code, x stays 0 so that every site is
            ' summed.
            If 조건_사업장코드 <> "" Or 조건_b통합집계 = False Then
                For x = 0 To n사업장수
                    If arrDBs(x).ToLower() = strSource.ToLower() Then Exit For
                Next
            End If

            d집계금액 = 0
            d집계입출금액 = 0

            Do
                If x > n사업장수 Then
                    Exit Do
                End If

                strSource = arrDBs(x)

                strSQL = "SELECT SUM(거래금액) AS 거래금액누계, SUM(입출금액) AS 입출금액누계"
                strSQL += " FROM " & strSource & TBLNAME_카드내역
                ' Sale cards count only 자료종류 '0' rows of the 거래 transaction type, dated from the
                ' start of the previous year.
                If str카드구분 = cls카드구분.판매 Then

                    strSQL += " WHERE 거래일자 >=" & DatabaseManager.DATE_QT & dt조회시작.ToShortDateString & DatabaseManager.DATE_QT
                    strSQL += " AND 거래일자 " & strDateEqual & " " & DatabaseManager.DATE_QT & dt기준일자.ToShortDateString & DatabaseManager.DATE_QT
                    strSQL += " AND 자료종류 = '" & "0" & "'"
                    strSQL += " AND ((카드구분='" & cls카드구분.판매 & "' AND 카드거래종류='" & cls카드거래종류.거래 & "')"
                    If b판매카드만 = False Then
                        strSQL += "      OR (카드구분='" & cls카드구분.구매 & "')"
                    End If
                    strSQL += " )"
                ElseIf str카드구분 = cls카드구분.구매 Then

                    ' Purchase cards count rows from the getStr기초일자 base date with any 자료종류 up to
                    ' '1' in string order.
                    strSQL += " WHERE 거래일자 >=" & cls공통.getStr기초일자(dt기준일자)
                    strSQL += " AND 거래일자 " & strDateEqual & " " & cls공통.getStrDate(dt기준일자, True)
                    strSQL += " AND 자료종류 <= '" & "1" & "'"
                    strSQL += " AND 카드구분='" & str카드구분 & "'"
                Else
                    ' An empty or other card type takes the sale rows as above, plus the purchase
                    ' rows when b판매카드만 is False. The outer parentheses keep this OR together
                    ' before strWhere and 폐기여부 are added with "and".
                    strSQL += " WHERE ((거래일자 >=" & DatabaseManager.DATE_QT & dt조회시작.ToShortDateString & DatabaseManager.DATE_QT
                    strSQL += "        AND 거래일자 " & strDateEqual & " " & DatabaseManager.DATE_QT & dt기준일자.ToShortDateString & DatabaseManager.DATE_QT
                    strSQL += "        AND 자료종류 = '" & "0" & "'"
                    strSQL += "        AND (카드구분='" & cls카드구분.판매 & "' AND 카드거래종류='" & cls카드거래종류.거래 & "')"
                    strSQL += "    )"
                    If b판매카드만 = False Then
                        strSQL += " OR "
                        strSQL += " (거래일자 >=" & cls공통.getStr기초일자(dt기준일자)
                        strSQL += "    AND 거래일자 " & strDateEqual & " " & cls공통.getStrDate(dt기준일자, True)
                        strSQL += "    AND 자료종류 <= '" & "1" & "'"
                        strSQL += "    AND 카드구분='" & cls카드구분.구매 & "'"
                        strSQL += ")"
                    End If
                    strSQL += " )"
                End If
                strSQL += strWhere
                strSQL += " AND 폐기여부='" & "N" & "'"

                odCmd.CommandText = strSQL
                ' The same command is reused for each site, so the parameters are cleared and
                ' re-added in lst조건값 order on every pass.
                odCmd.Parameters.Clear()
                For Each str조건값 As String In lst조건값
                    odCmd.Parameters.AddWithValue("?", str조건값)
                Next
                oda.SelectCommand = odCmd
                oda.Fill(dt)
                For i = 0 To dt.Rows.Count - 1
                    dr = dt.Rows(i)
                    ' SUM returns null when no rows match, and checknull with "D" turns that into
                    ' a number, so a site without rows adds nothing.
                    d집계금액 += CDbl(cls공통.checknull(dr("거래금액누계"), "D"))
                    d집계입출금액 += CDbl(cls공통.checknull(dr("입출금액누계"), "D"))

                    ' Only the first row is read, since the aggregate query returns a single row.
                    Exit For
                Next
                dt.Clear()


                x = x + 1
                ' The loop moves on to the next site only in consolidated mode with no site code;
                ' otherwise a single site is summed.
                If 조건_b통합집계 = True And 조건_사업장코드 = "" Then
                Else
                    Exit Do
                End If
            Loop
            ' Example: sums of 500,000 charged and 320,000 paid across the sites give d잔액 =
            ' 180,000.
            d잔액 = d집계금액 - d집계입출금액

        Catch ex As Exception
            ' Callers never see this False, because the error is rethrown just below.
            get집계잔액 = False

            DatabaseManager.resetodbcCmd(odCmd, odRd)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odCmd, odRd)
    End Function

    ''' <summary>
    ''' Fills spread카드출납장 with a carry-forward row, one row per record and a 월계 row after each
    ''' month. strFieldsArray names the field shown in each of the first COL_COUNT columns; "잔액"
    ''' there means the computed running balance, not a table column. n건수 returns the number of
    ''' records listed. With b폐기여부 True, discarded rows are listed instead of live ones.
    ''' </summary>
    Public Function loadSpread카드출납장(ByRef spread카드출납장 As FarPoint.Win.Spread.FpSpread, strFieldsArray() As String, COL_COUNT As Integer,
                          ByVal 검색조건 As cls카드내역검색조건, ByRef n건수 As Integer,
                          Optional ByVal b폐기여부 As Boolean = False) As Boolean
        loadSpread카드출납장 = True

        Dim odCmd As OdbcCommand
        Dim odRd As OdbcDataReader

        Dim strWhere As String

        Dim i As Integer
        Dim d수령금액 As Double
        Dim d결재금액 As Double
        Dim d잔액 As Double

        Dim n월 As Integer
        Dim n비교월 As Integer = -1

        Dim d전이월금액 As Double = 0
        Dim d전이월수령 As Double = 0
        Dim d전이월결재 As Double = 0

        Dim j As Integer = 0

        Dim strInternalField As String

        Dim strDel As String

        Dim d집계금액 As Double
        Dim d월결재금액 As Double
        Dim d월수령금액 As Double

        Try
            d전이월결재 = 0
            d전이월수령 = 0
            ' The opening balance covers everything strictly before 시작일자, using the same card type
            ' and number. The site and consolidation settings that get집계잔액 reads apply here too.
            If get집계잔액(검색조건.카드구분, 검색조건.카드번호, 검색조건.시작일자, d전이월금액, False) = False Then
                loadSpread카드출납장 = False
                Exit Function
            End If

            strDel = "N"
            If b폐기여부 Then strDel = "Y"

            spread카드출납장.ActiveSheet.RowCount = 0

            DatabaseManager.setodbcCmd(odCmd, odRd)
            odCmd.Parameters.Clear()

            strWhere = ""
            ' A DateTime left at its default has year 1, which here means the bound is not
            ' applied.
            If 검색조건.시작일자.Year <> 1 Then
                If strWhere <> "" Then strWhere += " and "
                strWhere += " 내역.거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
            End If
            If 검색조건.종료일자.Year <> 1 Then
                If strWhere <> "" Then strWhere += " and "
                strWhere += " 내역.거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DatabaseManager.DATE_QT
            End If
            If strWhere <> "" Then strWhere += " and "
            strWhere += " 내역.자료종류='" & "0" & "'"

            ' For sale cards only 거래 transaction type rows are listed, which matches what get집계잔액
            ' sums for them.
            If 검색조건.카드구분 = cls카드구분.판매 Then
                If strWhere <> "" Then strWhere += " and "
                strWhere += " 내역.카드거래종류='" & cls카드거래종류.거래 & "'"
            End If
            Dim strWhere2 As String = ""
            If 검색조건.카드구분 <> "" Then
                If strWhere2 <> "" Then strWhere2 += " and "
                strWhere2 += " 내역.카드구분=?"
                ' The names passed to AddWithValue play no part in binding; the ? markers are
                ' filled by position. These Add calls must therefore follow the order of the ? in
                ' the final text: 카드구분, 카드번호, then 적요.
                odCmd.Parameters.AddWithValue("@카드구분", 검색조건.카드구분)
            End If
            If 검색조건.카드번호 <> "" Then
                If strWhere2 <> "" Then strWhere2 += " and "
                strWhere2 += " 내역.카드번호=?"
                odCmd.Parameters.AddWithValue("@카드번호", 검색조건.카드번호)
            End If
            If strWhere2 <> "" Then
                If strWhere <> "" Then strWhere += " and "
                strWhere += "(" & strWhere2 & ")"
            End If
            If 검색조건.검색어 <> "" Then
                If strWhere <> "" Then strWhere += " and "
                strWhere = strWhere & " 내역.적요 like ?"
                odCmd.Parameters.AddWithValue("@적요", "%" & 검색조건.검색어 & "%")
            End If
            If strWhere <> "" Then strWhere += " and "
            strWhere = strWhere & " 내역.폐기여부='" & strDel & "'"

            ' At this point strWhere always holds at least the 자료종류 and 폐기여부 conditions.
            If strWhere <> "" Then strWhere = " where " & strWhere

            ' The order by date then slip number is what the month breaks and the running balance
            ' below depend on.
            odCmd.CommandText = "select 내역.* from " & TBLNAME_카드내역 & " as 내역" & strWhere & " order by 내역.거래일자, 내역.전표번호"

            odRd = odCmd.ExecuteReader

            n비교월 = -1
            j = 0
            n건수 = 0

            '이월행추가
            spread카드출납장.ActiveSheet.AddRows(j, 1)
            ' Columns 3 and 4 of this row always show 0, since d전이월결재 and d전이월수령 are only ever set
            ' to 0; column 5 shows the opening balance.
            spread카드출납장.ActiveSheet.Rows(j).ForeColor = myCOLOR.FCOLOR_이월
            spread카드출납장.ActiveSheet.Cells(j, 0).Text = ""
            spread카드출납장.ActiveSheet.Cells(j, 2).Text = "이월"
            spread카드출납장.ActiveSheet.Cells(j, 3).Text = cls작업환경.format_internal(d전이월결재)
            spread카드출납장.ActiveSheet.Cells(j, 4).Text = cls작업환경.format_internal(d전이월수령)
            spread카드출납장.ActiveSheet.Cells(j, 5).Text = cls작업환경.format_internal(d전이월금액)
            'spread적요에 값(임의의값) 넣기
            spread카드출납장.ActiveSheet.Cells(j, 1).Text = "0"

            j = j + 1

            ' d집계금액 carries the running balance from the opening balance across all months, while
            ' d잔액 holds only the current month's net.
            d집계금액 = d전이월금액
            d월결재금액 = 0
            d월수령금액 = 0
            d잔액 = 0

            If odRd.HasRows Then
                Do While odRd.Read
                    n건수 = n건수 + 1

                    ' The row is added before the month check. On a month change it becomes the 월계
                    ' row, and a fresh row is added for the record.
                    spread카드출납장.ActiveSheet.AddRows(j, 1)
                    ' The first record sets the month being compared, so no 월계 row appears ahead
                    ' of it.
                    If n비교월 = -1 Then
                        n비교월 = Date.Parse(cls공통.checknull(odRd.GetValue(odRd.GetOrdinal("거래일자")), "S")).Month
                    End If
                    d결재금액 = CDbl(cls공통.checknull(odRd.GetValue(odRd.GetOrdinal("거래금액")), "D"))
                    d수령금액 = CDbl(cls공통.checknull(odRd.GetValue(odRd.GetOrdinal("입출금액")), "D"))

                    n월 = Date.Parse(cls공통.checknull(odRd.GetValue(odRd.GetOrdinal("거래일자")), "S")).Month

                    ' Only the month number is compared. Example: a month with 결재 100,000 and 수령
                    ' 40,000 shows 100,000, 40,000 and 60,000 in its 월계 row.
                    If n비교월 <> n월 Then
                        spread카드출납장.ActiveSheet.Rows(j).BackColor = myCOLOR.COLOR_월계
                        spread카드출납장.ActiveSheet.Cells(j, 0).Text = ""
                        spread카드출납장.ActiveSheet.Cells(j, 2).Text = "월계"
                        spread카드출납장.ActiveSheet.Cells(j, 3).Text = cls작업환경.format_internal(d월결재금액)
                        spread카드출납장.ActiveSheet.Cells(j, 4).Text = cls작업환경.format_internal(d월수령금액)
                        spread카드출납장.ActiveSheet.Cells(j, 5).Text = cls작업환경.format_internal(d잔액)
                        'spread적요에 값(임의의값) 넣기
                        spread카드출납장.ActiveSheet.Cells(j, 1).Text = "0"
                        j = j + 1

                        spread카드출납장.ActiveSheet.AddRows(j, 1)

                        n비교월 = n월
                        d월결재금액 = 0
                        d월수령금액 = 0
                        d잔액 = 0

                    End If

                    d월결재금액 += d결재금액
                    d월수령금액 += d수령금액
                    d잔액 = d월결재금액 - d월수령금액

                    ' Column i shows field strFieldsArray(i), so the array needs at least
                    ' COL_COUNT entries.
                    For i = 0 To COL_COUNT - 1
                        Dim strDataOut As String = ""
                        strInternalField = strFieldsArray(i)
                        If strInternalField = "전표종류" Then
                            strDataOut = cls공통.checknull(odRd("전표종류"), "S")
                            ' Displayed as the slip type name, then "=", then the stored code.
                            strDataOut = cls전표.get전표종류명(strDataOut) & "=" & strDataOut
                        ElseIf strInternalField = "거래금액" OrElse strInternalField = "입출금액" Then
                            strDataOut = cls작업환경.format_internal(CDbl(cls공통.checknull(odRd(strFieldsArray(i)), "D")))
                        ElseIf strInternalField = "잔액" Then
                            ' The running balance advances only when a "잔액" column is in
                            ' strFieldsArray. Example: with an opening balance of 200,000, a
                            ' record with 거래금액 50,000 and 입출금액 0 shows 250,000.
                            d집계금액 += (d결재금액 - d수령금액)
                            strDataOut = cls작업환경.format_internal(d집계금액)
                        Else
                            ' An empty field name leaves the cell blank.
                            If strFieldsArray(i) <> "" Then strDataOut = cls공통.checknull(odRd.GetValue(odRd.GetOrdinal(strFieldsArray(i))), "S")
                        End If
                        spread카드출납장.ActiveSheet.Cells(j, i).Text = strDataOut
                    Next

                    j = j + 1
                Loop
                ' Closes the last month. When there are no records, only the carry-forward row is
                ' shown.
                spread카드출납장.ActiveSheet.AddRows(j, 1)
                spread카드출납장.ActiveSheet.Rows(j).BackColor = myCOLOR.COLOR_월계
                spread카드출납장.ActiveSheet.Cells(j, 0).Text = ""
                spread카드출납장.ActiveSheet.Cells(j, 2).Text = "월계"
                spread카드출납장.ActiveSheet.Cells(j, 3).Text = cls작업환경.format_internal(d월결재금액)
                spread카드출납장.ActiveSheet.Cells(j, 4).Text = cls작업환경.format_internal(d월수령금액)
                spread카드출납장.ActiveSheet.Cells(j, 5).Text = cls작업환경.format_internal(d잔액)
                'spread적요에 값(임의의값) 넣기
                spread카드출납장.ActiveSheet.Cells(j, 1).Text = "0"
            End If
            odRd.Close()

        Catch ex As Exception
            spread카드출납장.Cursor = Cursors.Default
            loadSpread카드출납장 = False
            DatabaseManager.resetodbcCmd(odCmd, odRd)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odCmd, odRd)
    End Function

    ''' <summary>
    ''' Saves 카드내역 as a live 자료종류 '0' row keyed by 거래일자, 전표번호, 카드구분, 카드번호 and 카드거래종류. It inserts
    ''' when no live row has that key and updates the row otherwise. With strMethod "추가", an
    ''' existing row is reported in a message box and False is returned; any other strMethod updates
    ''' an existing row. After an insert, the new ID is read back into 카드내역.ID. The table prefix
    ''' comes from this instance's DB명 and DB소유자, not from 카드내역.
    ''' </summary>
    Public Function write카드내역레코드(ByRef 카드내역 As cls카드내역, ByVal strMethod As String) As Boolean
        Dim odCmd As OdbcCommand
        Dim odRd As OdbcDataReader
        Dim b추가 As Boolean

        Dim DB소유자명 As String = ""
        If DB명 <> "" Then
            DB소유자명 = DB명
            If DB소유자 <> "" Then
                DB소유자명 += "." & DB소유자
            End If
            DB소유자명 += "."
        End If

        Dim strDate As String
        Dim strDate관련 As String

        write카드내역레코드 = True

        Try
            ' The date literal opens with g_작업환경.str날짜구분문자 and closes with
            ' DatabaseManager.DATE_QT.
            strDate = g_작업환경.str날짜구분문자 & 카드내역.거래일자.ToShortDateString & DatabaseManager.DATE_QT

            '레코드 존재여부 check
            If 카드내역.관련전표번호 = 0 Then
                ' When there is no related slip number, today's date is written as 관련일자.
                strDate관련 = g_작업환경.str날짜구분문자 & Now.ToShortDateString & DatabaseManager.DATE_QT
            Else
                strDate관련 = g_작업환경.str날짜구분문자 & 카드내역.관련일자.ToShortDateString & DatabaseManager.DATE_QT
            End If

            DatabaseManager.setodbcCmd(odCmd, odRd)

            ' This existence check uses the same key as the update's WHERE and the ID lookup. Only
            ' rows with 폐기여부 'N' count, so a discarded row with the same key does not block an
            ' insert.
            odCmd.CommandText = "select * from " & DB소유자명 & TBLNAME_카드내역 & " where 거래일자=" & strDate _
                                 & " and 자료종류='" & "0" & "'" _
                                 & " and 전표번호=" & 카드내역.전표번호 _
                                 & " and 카드구분=?" _
                                 & " and 카드번호=?" _
                                 & " and 카드거래종류=?" _
                                 & " and 폐기여부='" & "N" & "'"
            odCmd.Parameters.Clear()
            ' Null strings are sent as "", so every ? receives a value.
            odCmd.Parameters.AddWithValue("@카드구분", If(카드내역.카드구분, ""))
            odCmd.Parameters.AddWithValue("@카드번호", If(카드내역.카드번호, ""))
            odCmd.Parameters.AddWithValue("@카드거래종류", If(카드내역.카드거래종류, ""))

            odRd = odCmd.ExecuteReader

            b추가 = True
            If odRd.HasRows Then
                b추가 = False
            End If
            odRd.Close()

            If strMethod = "추가" And b추가 = False Then
                MsgBox("write카드내역레코드(): 추가할 자료가 이미 존재합니다." & vbCrLf & "거래일자=" & strDate & vbCrLf &
                       "자료종류='" & "0" & "'" & vbCrLf &
                       "전표번호=" & 카드내역.전표번호 & vbCrLf &
                       "카드구분=" & 카드내역.카드구분 & vbCrLf &
                       "카드번호=" & 카드내역.카드번호 & vbCrLf &
                       "위 자료를 확인하여 주십시오.", MsgBoxStyle.Critical)
                ' Exit Try skips the write, and the command is still handed back below.
                write카드내역레코드 = False : Exit Try
            End If
            '레코드가 존재하지 않으면 insert, 존재하면 update
            If b추가 Then
                ' The values follow the column order of 카드내역레코드필드, and the nine ? are bound in the
                ' order of the Add calls below. Numbers and dates go into the SQL text, while 자료종류
                ' '0' and 폐기여부 'N' are fixed.
                odCmd.CommandText = "insert into " & DB소유자명 & TBLNAME_카드내역 & " (" & 카드내역레코드필드 & ")" _
                & "  values(" & strDate _
                & ",'" & "0" & "'" _
                & "," & 카드내역.전표번호 _
                & ",?" _
                & ",?" _
                & ",?" _
                & ",?" _
                & ",?" _
                & ",?" _
                & "," & 카드내역.거래금액 _
                & "," & 카드내역.입출금액 _
                & "," & 카드내역.카드수수료율 _
                & "," & 카드내역.카드수수료 _
                & ",?" _
                & "," & strDate관련 _
                & "," & 카드내역.관련전표번호 _
                & ",?" _
                & ",?" _
                & ",'" & "N" & "'" _
                & ")"
                odCmd.Parameters.Clear()
                odCmd.Parameters.AddWithValue("@전표종류", If(카드내역.전표종류, ""))
                odCmd.Parameters.AddWithValue("@거래처코드", If(카드내역.거래처코드, ""))
                odCmd.Parameters.AddWithValue("@카드구분", If(카드내역.카드구분, ""))
                odCmd.Parameters.AddWithValue("@카드번호", If(카드내역.카드번호, ""))
                odCmd.Parameters.AddWithValue("@카드거래종류", If(카드내역.카드거래종류, ""))
                odCmd.Parameters.AddWithValue("@적요", If(카드내역.적요, ""))
                odCmd.Parameters.AddWithValue("@비고", If(카드내역.비고, ""))
                odCmd.Parameters.AddWithValue("@관련전표종류", If(카드내역.관련전표종류, ""))
                odCmd.Parameters.AddWithValue("@입출금여부", If(카드내역.입출금여부, ""))
            Else
                ' Key fields are matched but not changed; 카드거래종류 is set to its own key value. 폐기여부
                ' comes from 카드내역, so an update can mark the row discarded. The eleven ? are bound
                ' as eight SET values followed by the three key values.
                odCmd.CommandText = "update " & DB소유자명 & TBLNAME_카드내역 & " set " _
                & " 전표종류=?" _
                & ",거래처코드=?" _
                & ",카드거래종류=?" _
                & ",적요=?" _
                & ",거래금액=" & 카드내역.거래금액 _
                & ",입출금액=" & 카드내역.입출금액 _
                & ",카드수수료율=" & 카드내역.카드수수료율 _
                & ",카드수수료=" & 카드내역.카드수수료 _
                & ",비고=?" _
                & ",관련일자=" & strDate관련 _
                & ",관련전표번호=" & 카드내역.관련전표번호 _
                & ",관련전표종류=?" _
                & ",입출금여부=?" _
                & ",폐기여부=?" _
                & " where 거래일자=" & strDate _
                & " and 자료종류='" & "0" & "'" _
                & " and 전표번호=" & 카드내역.전표번호 _
                & " and 카드구분=?" _
                & " and 카드번호=?" _
                & " and 카드거래종류=?" _
                & " and 폐기여부='" & "N" & "'"
                odCmd.Parameters.Clear()
                odCmd.Parameters.AddWithValue("@전표종류", If(카드내역.전표종류, ""))
                odCmd.Parameters.AddWithValue("@거래처코드", If(카드내역.거래처코드, ""))
                odCmd.Parameters.AddWithValue("@카드거래종류", If(카드내역.카드거래종류, ""))
                odCmd.Parameters.AddWithValue("@적요", If(카드내역.적요, ""))
                odCmd.Parameters.AddWithValue("@비고", If(카드내역.비고, ""))
                odCmd.Parameters.AddWithValue("@관련전표종류", If(카드내역.관련전표종류, ""))
                odCmd.Parameters.AddWithValue("@입출금여부", If(카드내역.입출금여부, ""))
                odCmd.Parameters.AddWithValue("@폐기여부", If(카드내역.폐기여부, ""))
                odCmd.Parameters.AddWithValue("@조건카드구분", If(카드내역.카드구분, ""))
                odCmd.Parameters.AddWithValue("@조건카드번호", If(카드내역.카드번호, ""))
                odCmd.Parameters.AddWithValue("@조건카드거래종류", If(카드내역.카드거래종류, ""))

            End If
            odCmd.ExecuteNonQuery()


            '키-ID 받아오기
            If b추가 = True Then
                ' The new row is found again by the same key. An insert only happens when no live
                ' row had that key, so the first match read is that row.
                odCmd.CommandText = "select ID from " & DB소유자명 & TBLNAME_카드내역 & " where 거래일자=" & strDate _
                             & " and 자료종류='" & "0" & "'" _
                             & " and 전표번호=" & 카드내역.전표번호 _
                             & " and 카드구분=?" _
                             & " and 카드번호=?" _
                             & " and 카드거래종류=?" _
                             & " and 폐기여부='" & "N" & "'"
                odCmd.Parameters.Clear()
                odCmd.Parameters.AddWithValue("@카드구분", If(카드내역.카드구분, ""))
                odCmd.Parameters.AddWithValue("@카드번호", If(카드내역.카드번호, ""))
                odCmd.Parameters.AddWithValue("@카드거래종류", If(카드내역.카드거래종류, ""))

                odRd = odCmd.ExecuteReader
                If odRd.HasRows Then
                    odRd.Read()
                    카드내역.ID = CInt(cls공통.checknull(odRd.GetValue(odRd.GetOrdinal("ID")), "N"))
                End If
                odRd.Close()
            End If

        Catch ex As Exception
            ' Callers see the rethrown exception rather than this False.
            write카드내역레코드 = False
            DatabaseManager.resetodbcCmd(odCmd, odRd)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odCmd, odRd)
    End Function



End Class
