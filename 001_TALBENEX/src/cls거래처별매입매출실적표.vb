' Builds per-customer purchase and sales performance grids. Each load method assembles one SQL
' SELECT over the slip (전표), invoice ledger (계산서발행대장), customer ledger (거래처원장) and credit-limit
' (거래처여신한도) tables. It either targets one database or UNIONs one branch per business-site
' database, fills a DataTable through ODBC, and writes the rows into the active sheet of a
' FarPoint FpSpread. The public condition fields (date range, 사업장 code, 통합 flag, 매입/매출/VAT flags,
' search text) must be set before a load call. Every load first calls initResult and then sums the
' 매입/매출 totals on the instance, and its ratio columns divide each row by those totals. The methods
' differ in which subquery drives the join (slips or invoices) and in whether rows are grouped by
' sales person.
Imports System.Data.Odbc

''' <summary>
''' Holds report conditions and running totals as public fields. One instance can serve several
''' loads in a row because each load method zeros the totals with initResult before summing again.
''' </summary>
Public Class cls거래처별매입매출실적표

    ''' <summary>
    ''' Per-customer record fields. initData clears them to empty strings and zeros; the load
    ''' methods in this class write their results into the spread cells rather than into these
    ''' fields.
    ''' </summary>
    Public 거래처코드, 거래처명, 상호 As String
    Public 매출금액, 매출비율, 매출순위 As Double
    Public 매입금액, 매입비율, 매입순위 As Double

    ''' <summary>
    ''' When non-empty, this restricts a load to the one 사업장 whose code it holds. That site's DB명
    ''' and DB소유자명 are read through cls사업장정보.read레코드; if the read fails, the load ends with an empty
    ''' sheet and still returns True.
    ''' </summary>
    Public 조건_사업장코드 As String = ""
    ''' <summary>
    ''' When True and 조건_사업장코드 is empty, the load methods visit every 사업장 in the 사업장정보 table and
    ''' join their branches with UNION. In every other combination only the branch whose prefix
    ''' matches the chosen or current database is built.
    ''' </summary>
    Public 조건_b통합집계 As Boolean = False

    Public b거래건별_영업담당 As Boolean = True
    ''' <summary>
    ''' Read only by the two 영업담당자별 loads. When True, the sales person comes from the customer
    ''' master column, or from the credit-limit table when the master defines no such column. When
    ''' False, it is the 고객담당자 stored on each slip.
    ''' </summary>
    Public b거래처별_영업담당 As Boolean = False

    ''' <summary>
    ''' Inclusive report range: slips are filtered on 거래일자 and invoices on 등록일자. dt종료일자 also selects
    ''' the ledger snapshot row through getStr기말일자.
    ''' </summary>
    Public dt시작일자, dt종료일자 As Date

    ''' <summary>
    ''' These flags choose which sum columns the slip subquery selects and which 전표종류 values it
    ''' keeps. b세액미포함금액계산 switches amounts to 공급가액 sums and also changes how 매출이익 is derived.
    ''' </summary>
    Public b매입 As Boolean = True
    Public b매출 As Boolean = True
    Public bVAT포함매출 As Boolean = False
    Public b세액미포함금액계산 As Boolean = False
    Public b계산서기준 As Boolean = False

    ''' <summary>
    ''' When its trimmed value is non-empty, each branch adds a LIKE ? test on the master's name and
    ''' 상호 columns, bound to the text wrapped in % on both sides.
    ''' </summary>
    Public str검색어 As String

    ''' <summary>
    ''' Set to the number of result rows, which is also the number of sheet rows written by the last
    ''' load.
    ''' </summary>
    Public n자료개수 As Double

    ''' <summary>
    ''' Sums over every result row of the last load. The ratio columns divide a row's amount by
    ''' 매출금액합계 or 매입금액합계, and 매출이익 is derived from these sums once the summing pass ends.
    ''' </summary>
    Public 매출금액합계, 매출부가세합계 As Double
    Public 매입금액합계, 매입부가세합계 As Double
    Public 매출매입, 매출원가합계, 매출이익 As Double
    ''' <summary>
    ''' Result column names for loadSpread거래처별매입매출실적표_통합, indexed by COL_LIST_통합실적표. Entry i must
    ''' name the column for enum value i, because the fill loop uses one index for both. The ratio
    ''' and rank entries are never looked up in the rows.
    ''' </summary>
    Public strFieldArray_통합실적표() As String = _
    {"사업장", "거래처코드", "거래처명", "상호", "매출금액합계", "매출비율", "매출순위", _
    "계산서합계금액", "매입금액합계" _
    , "매입비율", "매입순위", "매입계산서합계금액", "외상매출금", "외상매입금" _
    , "외상잔액", "여신한도액", "여신일수"}
    ''' <summary>
    ''' Result column names for the integrated 영업사원별 grid, indexed by COL_LIST_통합실적표_영업사원별. 사업장명 and
    ''' 고객담당자 are produced by the site join and by the 담당자 alias of that query.
    ''' </summary>
    Public strFieldArray_통합실적표_영업사원별() As String = _
    {"사업장명", "고객담당자", "거래처코드", "거래처명", "상호", "매출금액합계", "매출비율", "매출순위", _
    "매입금액합계", "매입비율", "매입순위", _
    "외상발생금액", "외상수금액", "외상증감액"}
    ''' <summary>
    ''' Column positions of the integrated grid, in the same order as strFieldArray_통합실적표. COUNT
    ''' sits last, so its value of 17 equals the number of columns the fill loop writes.
    ''' </summary>
    Public Enum COL_LIST_통합실적표
        사업장
        거래처코드
        거래처명
        상호
        매출금액
        매출비율
        매출순위
        계산서합계금액
        매입금액
        매입비율
        매입순위
        매입계산서합계금액
        외상매출금
        외상매입금
        외상잔액
        여신한도
        여신일수

        COUNT
    End Enum
    ''' <summary>
    ''' Column positions of the 영업사원별 grid, matching strFieldArray_통합실적표_영업사원별 entry for entry.
    ''' COUNT (14) bounds that grid's fill loop.
    ''' </summary>
    Public Enum COL_LIST_통합실적표_영업사원별
        사업장
        고객담당자
        거래처코드
        거래처명
        상호
        매출금액
        매출비율
        매출순위
        매입금액
        매입비율
        매입순위
        외상발생금액
        외상수금액
        외상증감액

        COUNT
    End Enum
    ''' <summary>
    ''' A fresh instance starts with cleared record fields and zero totals, so it reports zeros
    ''' before any load runs.
    ''' </summary>
    Public Sub New()
        initData()
        initResult()
    End Sub
    Public Sub initData()
        거래처코드 = ""
        거래처명 = ""
        상호 = ""
        매출금액 = 0
        매출비율 = 0
        매출순위 = 0
        매입금액 = 0
        매입비율 = 0
        매입순위 = 0
    End Sub
    ''' <summary>
    ''' Zeros the row count and all totals. Every load calls it before summing, so figures never
    ''' carry over from an earlier load on the same instance.
    ''' </summary>
    Public Sub initResult()
        n자료개수 = 0
        매입금액합계 = 0
        매입부가세합계 = 0
        매출금액합계 = 0
        매출부가세합계 = 0
        매출원가합계 = 0
        매출이익 = 0
        매출매입 = 0
    End Sub

    ''' <summary>
    ''' Slip-driven report: the result has one row per customer with non-discarded slips in the
    ''' range. Per database, it groups slips by customer in subquery A, which is joined to the
    ''' customer master for names. It then LEFT JOINs the ledger snapshot (B), the credit limit (C)
    ''' and issued-invoice sums (D). A customer with invoices but no matching slips does not appear.
    ''' Cells 0 through 15 are filled from the caller's strFieldArray, whatever COL_COUNT holds.
    ''' </summary>
    Public Function loadSpread거래처별매입매출실적표(ByVal spread거래처별매입매출실적표 As FarPoint.Win.Spread.FpSpread, ByVal strFieldArray() As String, ByVal COL_COUNT As Integer)
        ' cmd is only declared here. The code relies on setodbcCmd to supply it before its
        ' CommandText or Parameters are used.
        Dim cmd As OdbcCommand
        Dim adapter As New OdbcDataAdapter
        Dim dr As OdbcDataReader
        Dim dt As New DataTable
        Dim rowrec As DataRow
        Dim bResult As Boolean = True

        Dim nIndex_DB As Integer = 0
        Dim ds As String

        Dim strSQL As String
        Dim strSQL_거래처별 As String
        Dim strSQL_매입매출 As String
        Dim strSQL_전표 As String
        Dim strDB소유자명 As String
        Dim strFIELD_거래처 As String
        Dim str전표조건 As String
        Dim strDateS, strDateE As String
        Dim str거래처조건 As String
        Dim str기초일자, str기말일자 As String


        ' str기말일자 fixes the date of the ledger row that the B join below matches.
        str기초일자 = getStr기초일자(dt시작일자)
        str기말일자 = getStr기말일자(dt종료일자)
        Dim cls사업장정보 As New cls사업장정보("")

        strDB소유자명 = ""

        Try
            ' Totals are reset before any early exit, so a failed 사업장 lookup leaves them at zero.
            initResult()

            ' The rows are cleared first, so an early exit or an exception leaves an empty sheet
            ' rather than rows from a previous load.
            spread거래처별매입매출실적표.ActiveSheet.RowCount = 0

            ' Builds the database prefix to match against the 사업장 list. It is the chosen site's
            ' DB명, plus its DB소유자명 when set, or else the current environment's DB명 with .dbo
            ' appended for MSSQL. Under MSSQL, DB명 db1 becomes db1.dbo here.
            If 조건_사업장코드 <> "" Then
                If Not cls사업장정보.read레코드(조건_사업장코드) Then
                    ' Exit Try skips everything else with bResult still True, so the caller sees
                    ' success together with an empty sheet.
                    Exit Try
                End If
                strDB소유자명 = cls사업장정보.DB명
                If cls사업장정보.DB소유자명 <> "" Then
                    strDB소유자명 = strDB소유자명 & "." & cls사업장정보.DB소유자명
                End If
            Else
                strDB소유자명 = g_작업환경.DB명
                If g_작업환경.DB종류 = "MSSQL" Then
                    strDB소유자명 = strDB소유자명 & ".dbo"
                End If
            End If
            ' The trailing dot lets the prefix sit directly in front of a table name, as in
            ' strDB소유자명 & cls전표.TBLNAME_전표. It also makes the prefix comparable with the list
            ' entries built below, which end with a dot too.
            strDB소유자명 = strDB소유자명 & "."

            setodbcCmd(cmd, dr)
            ' Reads every 사업장 in 사업장코드 order. This runs before any search parameter is added, so
            ' the statement has no markers to bind.
            strSQL = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
            strSQL = strSQL & " ORDER BY 사업장코드"
            cmd.CommandText = strSQL
            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            Dim strDBname() As String
            Dim strSaupname() As String
            ' strDBname(i) and strSaupname(i) stay parallel and belong to the same 사업장 row. A row
            ' with DB명 db2 and owner dbo gives db2.dbo. as its prefix; with an empty owner it
            ' gives db2.
            If (dt.Rows.Count()) > 0 Then
                ReDim strDBname(dt.Rows.Count - 1)
                ReDim strSaupname(dt.Rows.Count - 1)
                For nIndex_DB = 0 To dt.Rows.Count - 1
                    rowrec = dt.Rows(nIndex_DB)
                    If checknull(rowrec.Item("DB소유자명"), "S") <> "" Then
                        strDBname(nIndex_DB) = checknull(rowrec.Item("DB명"), "S") & "." & checknull(rowrec.Item("DB소유자명"), "S")
                    Else
                        strDBname(nIndex_DB) = checknull(rowrec.Item("DB명"), "S")
                    End If
                    strDBname(nIndex_DB) = strDBname(nIndex_DB) & "."
                    strSaupname(nIndex_DB) = checknull(rowrec.Item("사업장명"), "S")
                Next
            End If
            ' Removes the site rows so the report Fill below starts from an empty table.
            dt.Clear()

            nIndex_DB = 0
            Dim nDBname_UB As Integer = -1
            ' nDBname_UB stays -1 when the 사업장 table has no rows, so the Do loop below never runs.
            If Not strDBname Is Nothing Then nDBname_UB = UBound(strDBname)

            ' For a single-site run, the index moves to the list entry whose prefix equals
            ' strDB소유자명, compared case-insensitively. If nothing matches, the For leaves nIndex_DB
            ' at nDBname_UB + 1 and the Do loop body does not run. For an integrated run without a
            ' code, the index stays 0 so every entry is visited.
            If 조건_사업장코드 <> "" Or Not 조건_b통합집계 Then
                For nIndex_DB = 0 To nDBname_UB
                    If strDBname(nIndex_DB).ToLower = strDB소유자명.ToLower Then
                        Exit For
                    End If
                Next
            End If

            ' DATE_QT is wrapped around ToShortDateString, so the literal's text follows the
            ' current culture's short date pattern.
            strDateS = DATE_QT & dt시작일자.ToShortDateString & DATE_QT
            strDateE = DATE_QT & dt종료일자.ToShortDateString & DATE_QT

            ' One field-info object is reused for all branches. get사용레코드 reloads it for each
            ' database, so its column names always belong to the branch being built.
            Dim cls거래처마스터_필드정보 As New cls거래처마스터_필드정보

            strSQL = ""
            ' Each pass appends one SELECT branch for strDBname(nIndex_DB). UNION removes
            ' identical rows across branches, but each branch carries its own 사업장 name literal, so
            ' rows from two sites only merge when the site names and every other column are equal.
            Do While nIndex_DB <= nDBname_UB
                strDB소유자명 = strDBname(nIndex_DB)

                If strSQL <> "" Then
                    strSQL = strSQL & ControlChars.NewLine & " UNION " & ControlChars.NewLine
                End If

                cls거래처마스터_필드정보.get사용레코드(strDB소유자명)

                With cls거래처마스터_필드정보
                    strFIELD_거래처 = ""

                    strSQL_거래처별 = ""

                    str거래처조건 = ""


                    ' When the master defines a name column, it is selected as 거래처명 and searched.
                    ' Otherwise an empty literal keeps a 거래처명 column in the result, so the outer
                    ' ORDER BY A.거래처명 and the fill loop still find it. ds carries the column name
                    ' used in GROUP BY.
                    If .거래처명 <> "" Then
                        strFIELD_거래처 = strFIELD_거래처 & ", 거래처." & .거래처명 & " as 거래처명"
                        ds = .거래처명
                        If Trim(str검색어) <> "" Then
                            If str거래처조건 <> "" Then
                                str거래처조건 = str거래처조건 & " OR "
                            End If
                            str거래처조건 = str거래처조건 & " 거래처." & .거래처명 & " LIKE ?"
                            ' OdbcCommand binds ? markers by position, not by the @ name. Each
                            ' AddWithValue must therefore follow the order in which its LIKE ? is
                            ' written. With both name and 상호 searched, this adds two parameters
                            ' per branch, so an integrated run over three sites binds six in
                            ' branch order.
                            cmd.Parameters.AddWithValue("@검색어", "%" & Trim(str검색어) & "%")
                        End If

                    Else
                        strFIELD_거래처 = strFIELD_거래처 & ", '' as 거래처명"
                        ds = "거래처명"
                    End If

                    ' Each non-aggregated customer column in the SELECT is repeated in GROUP BY
                    ' through strSQL_거래처별, as a grouped query requires.
                    strSQL_거래처별 = strSQL_거래처별 & ", 거래처." & ds

                    If .상호 <> "" Then
                        strFIELD_거래처 = strFIELD_거래처 & ", 거래처." & .상호 & " as 상호"
                        strSQL_거래처별 = strSQL_거래처별 & ", 거래처." & .상호
                        If Trim(str검색어) <> "" Then
                            If str거래처조건 <> "" Then
                                str거래처조건 = str거래처조건 & " OR "
                            End If
                            str거래처조건 = str거래처조건 & " 거래처." & .상호 & " LIKE ?"
                            cmd.Parameters.AddWithValue("@검색어", "%" & Trim(str검색어) & "%")
                        End If
                    Else
                        strFIELD_거래처 = strFIELD_거래처 & ", '' as 상호"
                        strSQL_거래처별 = strSQL_거래처별 & ", 거래처.상호"
                    End If

                    ' str전표조건 is the master's customer-code column; it forms the right side of the
                    ' join on 전표.거래처코드.
                    str전표조건 = .거래처코드

                    ' The OR-ed search tests are wrapped in parentheses so they act as one
                    ' condition beside the AND-ed date, kind and discard filters.
                    If str거래처조건 <> "" Then
                        str거래처조건 = " AND (" & str거래처조건 & ")"
                    End If
                End With


                strSQL_매입매출 = ""

                ' For DB종류 MDB no sum columns are added. Other kinds get CASE-based conditional
                ' sums, so one grouped pass yields purchase and sales amounts side by side for
                ' each customer.
                Select Case g_작업환경.DB종류
                    Case "MDB"
                    Case Else
                        ' Purchases are summed from 합계금액 only when supply-value mode is off; in
                        ' that mode the supply-value block below produces them from 공급가액. Together
                        ' with the zero placeholder, exactly one 매입금액합계/매입부가세합계 pair results for
                        ' every combination of b매입 and b세액미포함금액계산.
                        If b매입 And Not b세액미포함금액계산 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.합계금액 ELSE 0 END) as 매입금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.부가세 ELSE 0 END) as 매입부가세합계"
                        End If

                        ' Sales count both the 매출 and the AS선출고 kinds. 매출원가 is summed alongside
                        ' them so 매출이익 can be derived after the rows are read.
                        If b매출 And Not b세액미포함금액계산 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.합계금액 ELSE 0 END) as 매출금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                        End If

                        ' bVAT포함매출 adds its own set of the three 매출 sums, each with a 전표.부가세 <> 0
                        ' test in the CASE. It is checked independently of b매출.
                        If bVAT포함매출 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' AND 전표.부가세 <> 0 THEN 전표.합계금액 ELSE 0 END) as 매출금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' AND 전표.부가세 <> 0 THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' AND 전표.부가세 <> 0 THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                        End If

                        ' Supply-value mode emits both the 매입 and the 매출 amounts from 공급가액, with
                        ' VAT still taken from 부가세, whatever b매입 and b매출 hold.
                        If b세액미포함금액계산 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.공급가액 ELSE 0 END) as 매입금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.부가세 ELSE 0 END) as 매입부가세합계"
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.공급가액 ELSE 0 END) as 매출금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                        End If


                        ' Zero placeholders keep the 매입 column names present when no real sum is
                        ' selected, so A.* and the summing pass always find them. Boolean False
                        ' compares equal to 0 here. With b매입 and b세액미포함금액계산 both False, the branch
                        ' selects 0 as 매입금액합계.
                        If b매입 = 0 And b세액미포함금액계산 = 0 Then
                            strSQL_매입매출 = strSQL_매입매출 & ", 0 as 매입금액합계, 0 as 매입부가세합계"
                        End If

                        If b매출 = 0 And bVAT포함매출 = 0 And b세액미포함금액계산 = 0 Then
                            strSQL_매입매출 = strSQL_매입매출 & ", 0 as 매출금액합계, 0 as 매출부가세합계, 0 as 매출원가합계"
                        End If

                End Select

                ' Subquery A groups slips per customer code plus master name and 상호. The LEFT JOIN
                ' keeps slips whose code has no master row, giving NULL master columns for them.
                ' The slip table is site-prefixed, while the master's name comes from str테이블명 as
                ' get사용레코드 left it.
                strSQL_전표 = "SELECT " & " 전표.거래처코드" & strFIELD_거래처 & strSQL_매입매출 & " FROM " & strDB소유자명 & cls전표.TBLNAME_전표 & " 전표" & _
                "     LEFT JOIN " & cls거래처마스터_필드정보.str테이블명 & " 거래처 ON 전표.거래처코드=거래처." & str전표조건

                strSQL_전표 = strSQL_전표 & " WHERE 전표.거래일자 >=" & strDateS
                strSQL_전표 = strSQL_전표 & "     AND 전표.거래일자 <=" & strDateE
                ' The kind filter is opened only when some flag is set. With every flag False, no
                ' 전표종류 test is written and all non-discarded slips in the range are grouped. With
                ' only b매출 set, the filter keeps the 매출 and AS선출고 kinds.
                If b매입 Or b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then strSQL_전표 = strSQL_전표 & " AND ("
                If b매입 Or b세액미포함금액계산 Then
                    strSQL_전표 = strSQL_전표 & "전표.전표종류='" & cls전표종류.매입 & "'"
                End If

                If b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                    If b매입 Or b세액미포함금액계산 Then
                        strSQL_전표 = strSQL_전표 & " or "
                    End If
                    strSQL_전표 = strSQL_전표 & "전표.전표종류='" & cls전표종류.매출 & "'"
                    strSQL_전표 = strSQL_전표 & "or 전표.전표종류='" & cls전표종류.AS선출고 & "'"
                End If
                If b매입 Or b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then strSQL_전표 = strSQL_전표 & ")"

                strSQL_전표 = strSQL_전표 & str거래처조건

                ' Only slips with 폐기여부 'N' count. The ledger and invoice joins below apply the
                ' same test.
                strSQL_전표 = strSQL_전표 & "     AND 전표.폐기여부='N'"


                strSQL_전표 = strSQL_전표 & " GROUP BY 전표.거래처코드" & strSQL_거래처별


                ' The outer branch is A.* plus the site name literal and balances from the ledger
                ' row. 외상매출금 is 차변 minus 대변 and 외상매입금 is 대변 minus 차변. For example, 매출 차변 500 and
                ' 대변 200 with 매입 대변 400 and 차변 100 give a receivable of 300, a payable of 300 and
                ' 외상잔액 0.
                strSQL = strSQL & _
                "SELECT A.*,'" & strSaupname(nIndex_DB) & "' as 사업장" & _
                ", (B.외상매출차변 - B.외상매출대변) AS 외상매출금" & _
                ", (B.외상매입대변 - B.외상매입차변) AS 외상매입금"
                strSQL = strSQL & _
                ", (B.외상매출차변 - B.외상매출대변) - (B.외상매입대변 - B.외상매입차변) AS 외상잔액"
                strSQL = strSQL & _
                ", C.여신한도액, C.여신일수"
                strSQL = strSQL & _
                ", D.계산서합계금액, D.계산서합계공급가액"
                strSQL = strSQL & _
                ", D.매입계산서합계금액, D.매입계산서합계공급가액"
                strSQL = strSQL & _
                " FROM (" & strSQL_전표 & ") A"
                ' B matches only ledger rows of 자료종류 '4' dated str기말일자, so a customer without such
                ' a row gets NULL balance columns.
                strSQL = strSQL & _
                " LEFT JOIN " & strDB소유자명 & cls거래처원장.TBLNAME_거래처원장 & " B ON A.거래처코드=B.거래처코드"
                strSQL = strSQL & "           AND B.자료종류='4'"
                strSQL = strSQL & "           AND B.거래일자=" & str기말일자
                strSQL = strSQL & "           AND B.폐기여부='N'"
                ' C supplies 여신한도액 and 여신일수 by customer code from the site's credit-limit table.
                strSQL = strSQL & _
                " LEFT JOIN " & strDB소유자명 & cls거래처여신한도.TBLNAME_거래처여신한도 & " C ON A.거래처코드=C.거래처코드"
                ' D sums issued (발행여부 'Y'), non-discarded invoices registered in the range. Kind
                ' '2' rows feed the 계산서 columns and kind '5' rows feed the 매입계산서 columns, so a
                ' customer with only kind '5' invoices shows 0 in the 계산서 sums.
                strSQL = strSQL & " LEFT JOIN (SELECT 대장.거래처코드"
                strSQL = strSQL & ", SUM(case when 대장.계산서종류='2' then 대장.합계금액 else 0 end) AS 계산서합계금액"
                strSQL = strSQL & ", SUM(case when 대장.계산서종류='2' then 대장.합계공급가액 else 0 end) AS 계산서합계공급가액"
                strSQL = strSQL & ", SUM(case when 대장.계산서종류='2' then 대장.합계세액 else 0 end) AS 계산서합계세액"
                strSQL = strSQL & ", SUM(case when 대장.계산서종류='5' then 대장.합계금액 else 0 end) AS 매입계산서합계금액"
                strSQL = strSQL & ", SUM(case when 대장.계산서종류='5' then 대장.합계공급가액 else 0 end) AS 매입계산서합계공급가액"
                strSQL = strSQL & ", SUM(case when 대장.계산서종류='5' then 대장.합계세액 else 0 end) AS 매입계산서합계세액"
                strSQL = strSQL & " FROM " & strDB소유자명 & cls계산서발행대장.TBLNAME_계산서발행대장 & " 대장"
                strSQL = strSQL & " WHERE 대장.등록일자 >=" & strDateS
                strSQL = strSQL & " AND 대장.등록일자 <=" & strDateE
                strSQL = strSQL & " AND (대장.계산서종류='2' or 대장.계산서종류='5')"
                strSQL = strSQL & " AND 대장.폐기여부='N'"
                strSQL = strSQL & " AND 대장.발행여부='Y'"
                strSQL = strSQL & " GROUP BY 대장.거래처코드) D ON A.거래처코드=D.거래처코드"

                ' The index advances before the exit test, so a single-site run builds exactly one
                ' branch, while an integrated run without a code continues until the list is
                ' exhausted.
                nIndex_DB = nIndex_DB + 1
                If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Then
                    Exit Do
                End If

            Loop
            ' Wrapping the UNION in a derived table lets one ORDER BY sort all branches together.
            ' The three alternatives in the condition cover every combination of the two flags, so
            ' the sort by customer name is always appended.
            strSQL = "SELECT * FROM (" & strSQL & ") AS A"
            If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Or (조건_b통합집계 And 조건_사업장코드 = "") Then
                strSQL = strSQL & " ORDER BY A.거래처명"
            End If

            ' The same command still holds the search parameters added inside the loop, so this
            ' Fill binds them in branch order.
            cmd.CommandText = strSQL
            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            Dim ni As Integer = 0
            Dim rowIndex As Integer = 0


            Dim rec합계 As Integer = dt.Rows.Count
            spread거래처별매입매출실적표.ActiveSheet.RowCount = rec합계
            ' The first pass only sums, because the ratio cells need the final totals. Cells are
            ' written in a second pass over the same rows.
            For rowIndex = 0 To rec합계 - 1
                rowrec = dt.Rows(rowIndex)

                ' Totals accumulate only for enabled sides and use the aliases fixed in the SQL.
                ' NULL values pass through checknull with "D" before the Double conversion.
                If b매입 Or b세액미포함금액계산 Then
                    매입금액합계 = 매입금액합계 + CType(checknull(rowrec.Item("매입금액합계"), "D"), Double)
                    매입부가세합계 = 매입부가세합계 + CType(checknull(rowrec.Item("매입부가세합계"), "D"), Double)
                End If


                If b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                    매출금액합계 = 매출금액합계 + CType(checknull(rowrec.Item("매출금액합계"), "D"), Double)
                    매출부가세합계 = 매출부가세합계 + CType(checknull(rowrec.Item("매출부가세합계"), "D"), Double)

                    매출원가합계 = 매출원가합계 + CType(checknull(rowrec.Item("매출원가합계"), "D"), Double)
                End If

            Next
            ' In supply-value mode 매출금액합계 already excludes VAT, so only cost is subtracted: sales
            ' of 1,000 with cost 700 give 300. Otherwise VAT is removed as well: a total of 1,100
            ' with VAT 100 and cost 700 also gives 300.
            If b세액미포함금액계산 Then
                매출이익 = 매출금액합계 - 매출원가합계
            Else
                매출이익 = 매출금액합계 - 매출부가세합계 - 매출원가합계
            End If

            n자료개수 = rec합계
            For rowIndex = 0 To rec합계 - 1
                rowrec = dt.Rows(rowIndex)
                ni = 0
                ' Writes columns 0 through 15 for every row and reads each cell's source from
                ' strFieldArray by column index. The column count is fixed by the Until test, not
                ' by COL_COUNT.
                Do
                    ds = ""
                    Select Case ni
                        ' Columns 3 and 7 are read as numbers and passed through format_internal;
                        ' the remaining unlisted columns are copied as text.
                        Case 3, 7
                            ds = format_internal(CType(checknull(rowrec.Item(strFieldArray(ni)), "D"), Double))
                        ' Column 4 is the row's share of total sales in percent: 250,000 out of
                        ' 1,000,000 gives 25. The Double goes into the string ds without
                        ' formatting. The cell stays empty when the total is zero or no sales flag
                        ' is set.
                        Case 4

                            If b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                                If 매출금액합계 <> 0 Then
                                    ds = CType(checknull(rowrec.Item("매출금액합계"), "D"), Double) * 100 / 매출금액합계
                                Else
                                    ds = ""
                                End If
                            End If
                        ' Column 5 is left as an empty string.
                        Case 5
                        ' Column 8 is the purchase share, computed the same way against 매입금액합계.
                        Case 8
                            If b매입 Or b세액미포함금액계산 Then
                                If 매입금액합계 <> 0 Then
                                    ds = CType(checknull(rowrec.Item("매입금액합계"), "D"), Double) * 100 / 매입금액합계
                                Else
                                    ds = ""
                                End If
                            End If
                        ' Column 9 is left as an empty string.
                        Case 9
                        ' Column 6 shows the issued sales-invoice total, switching to its
                        ' supply-value sum in supply-value mode so it uses the same basis as the
                        ' slip amounts.
                        Case 6
                            If b세액미포함금액계산 Then
                                ds = format_internal(CType(checknull(rowrec.Item("계산서합계공급가액"), "D"), Double))
                            Else
                                ds = format_internal(CType(checknull(rowrec.Item(strFieldArray(ni)), "D"), Double))
                            End If
                        ' Column 10 applies the same switch to the purchase-invoice total.
                        Case 10
                            If b세액미포함금액계산 Then
                                ds = format_internal(CType(checknull(rowrec.Item("매입계산서합계공급가액"), "D"), Double))
                            Else
                                ds = format_internal(CType(checknull(rowrec.Item(strFieldArray(ni)), "D"), Double))
                            End If
                        ' An empty entry in strFieldArray leaves its cell blank. Any other name
                        ' must be a result column, otherwise rowrec.Item throws and the whole load
                        ' ends in the Catch.
                        Case Else
                            If strFieldArray(ni) <> "" Then
                                ds = checknull(rowrec.Item(strFieldArray(ni)), "S")
                            End If
                    End Select
                    ' Text is assigned even when ds is empty, which overwrites whatever the cell
                    ' held before.
                    spread거래처별매입매출실적표.ActiveSheet.Cells(rowIndex, ni).Text = ds

                    ni = ni + 1
                Loop Until ni > 15
            Next

            dt.Clear()

        Catch ex As Exception

            ' On any error the command is reset, and a new Exception carrying ex.ToString is
            ' thrown. Callers get the original message and stack as text but no InnerException.
            ' The throw leaves the method, so False is never actually returned.
            bResult = False
            resetodbcCmd(cmd, dr)

            Throw New Exception(ex.ToString)

        End Try


        ' Both the normal path and the early exit reset the command here before returning.
        resetodbcCmd(cmd, dr)
        Return bResult

    End Function

    ''' <summary>
    ''' Invoice-driven variant. Per database, subquery D groups issued invoices by customer and
    ''' carries the names, and slip sums (A), the ledger snapshot (B) and the credit limit (C) are
    ''' LEFT JOINed onto it. Only customers with issued kind '2' or '5' invoices in the range
    ''' appear; one with slips but no invoices is left out. Totals, 매출이익 and the 16-column fill
    ''' follow loadSpread거래처별매입매출실적표.
    ''' </summary>
    Public Function loadSpread거래처별매입매출실적표계산서기준(ByVal spread거래처별매입매출실적표 As FarPoint.Win.Spread.FpSpread, ByVal strFieldArray() As String, ByVal COL_COUNT As Integer)
        Dim cmd As OdbcCommand
        Dim adapter As New OdbcDataAdapter
        Dim dr As OdbcDataReader
        Dim dt As New DataTable
        Dim rowrec As DataRow
        Dim bResult As Boolean = True

        Dim nIndex_DB As Integer = 0
        Dim ds As String

        Dim strSQL As String
        Dim strSQL_거래처별 As String
        Dim strSQL_매입매출 As String
        Dim strSQL_전표 As String
        Dim strSQL_계산서 As String
        Dim strDB소유자명 As String
        Dim strFIELD_거래처 As String
        Dim str전표조건 As String
        Dim strDateS, strDateE As String
        Dim str거래처조건 As String
        Dim str기초일자, str기말일자 As String


        str기초일자 = getStr기초일자(dt시작일자)
        str기말일자 = getStr기말일자(dt종료일자)
        Dim cls사업장정보 As New cls사업장정보("")

        strDB소유자명 = ""

        Try
            initResult()

            spread거래처별매입매출실적표.ActiveSheet.RowCount = 0

            ' The prefix rules are the same as in the slip-driven method: the chosen site's DB명
            ' with its owner, or the current DB명 with .dbo for MSSQL, always followed by a dot.
            If 조건_사업장코드 <> "" Then
                If Not cls사업장정보.read레코드(조건_사업장코드) Then
                    Exit Try
                End If
                strDB소유자명 = cls사업장정보.DB명
                If cls사업장정보.DB소유자명 <> "" Then
                    strDB소유자명 = strDB소유자명 & "." & cls사업장정보.DB소유자명
                End If
            Else
                strDB소유자명 = g_작업환경.DB명
                If g_작업환경.DB종류 = "MSSQL" Then
                    strDB소유자명 = strDB소유자명 & ".dbo"
                End If
            End If
            strDB소유자명 = strDB소유자명 & "."

            setodbcCmd(cmd, dr)
            strSQL = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
            strSQL = strSQL & " ORDER BY 사업장코드"
            cmd.CommandText = strSQL
            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            Dim strDBname() As String
            Dim strSaupname() As String
            If (dt.Rows.Count()) > 0 Then
                ReDim strDBname(dt.Rows.Count - 1)
                ReDim strSaupname(dt.Rows.Count - 1)
                For nIndex_DB = 0 To dt.Rows.Count - 1
                    rowrec = dt.Rows(nIndex_DB)
                    If checknull(rowrec.Item("DB소유자명"), "S") <> "" Then
                        strDBname(nIndex_DB) = checknull(rowrec.Item("DB명"), "S") & "." & checknull(rowrec.Item("DB소유자명"), "S")
                    Else
                        strDBname(nIndex_DB) = checknull(rowrec.Item("DB명"), "S")
                    End If
                    strDBname(nIndex_DB) = strDBname(nIndex_DB) & "."
                    strSaupname(nIndex_DB) = checknull(rowrec.Item("사업장명"), "S")
                Next
            End If
            dt.Clear()

            nIndex_DB = 0
            Dim nDBname_UB As Integer = -1
            If Not strDBname Is Nothing Then nDBname_UB = UBound(strDBname)

            ' Single-site runs jump to the entry with the matching prefix; integrated runs without
            ' a code start at index 0 and visit every site.
            If 조건_사업장코드 <> "" Or Not 조건_b통합집계 Then
                For nIndex_DB = 0 To nDBname_UB
                    If strDBname(nIndex_DB).ToLower = strDB소유자명.ToLower Then
                        Exit For
                    End If
                Next
            End If

            strDateS = DATE_QT & dt시작일자.ToShortDateString & DATE_QT
            strDateE = DATE_QT & dt종료일자.ToShortDateString & DATE_QT

            Dim cls거래처마스터_필드정보 As New cls거래처마스터_필드정보

            strSQL = ""
            Do While nIndex_DB <= nDBname_UB
                strDB소유자명 = strDBname(nIndex_DB)

                If strSQL <> "" Then
                    strSQL = strSQL & ControlChars.NewLine & " UNION " & ControlChars.NewLine
                End If

                cls거래처마스터_필드정보.get사용레코드(strDB소유자명)

                With cls거래처마스터_필드정보
                    strFIELD_거래처 = ""

                    strSQL_거래처별 = ""

                    str거래처조건 = ""


                    ' In this variant the name and 상호 columns built here are selected by invoice
                    ' subquery D, not by the slip subquery.
                    If .거래처명 <> "" Then
                        strFIELD_거래처 = strFIELD_거래처 & ", 거래처." & .거래처명 & " as 거래처명"
                        ds = .거래처명
                        If Trim(str검색어) <> "" Then
                            If str거래처조건 <> "" Then
                                str거래처조건 = str거래처조건 & " OR "
                            End If
                            str거래처조건 = str거래처조건 & " 거래처." & .거래처명 & " LIKE ?"
                            ' Parameters are added in the order their LIKE ? markers are written
                            ' into this branch's statement. strSQL_계산서 adds no markers, so the
                            ' positions still line up across branches.
                            cmd.Parameters.AddWithValue("@검색어", "%" & Trim(str검색어) & "%")
                        End If

                    Else
                        strFIELD_거래처 = strFIELD_거래처 & ", '' as 거래처명"
                        ds = "거래처명"
                    End If

                    strSQL_거래처별 = strSQL_거래처별 & ", 거래처." & ds

                    If .상호 <> "" Then
                        strFIELD_거래처 = strFIELD_거래처 & ", 거래처." & .상호 & " as 상호"
                        strSQL_거래처별 = strSQL_거래처별 & ", 거래처." & .상호
                        If Trim(str검색어) <> "" Then
                            If str거래처조건 <> "" Then
                                str거래처조건 = str거래처조건 & " OR "
                            End If
                            str거래처조건 = str거래처조건 & " 거래처." & .상호 & " LIKE ?"
                            cmd.Parameters.AddWithValue("@검색어", "%" & Trim(str검색어) & "%")
                        End If
                    Else
                        strFIELD_거래처 = strFIELD_거래처 & ", '' as 상호"
                        strSQL_거래처별 = strSQL_거래처별 & ", 거래처.상호"
                    End If

                    str전표조건 = .거래처코드

                    If str거래처조건 <> "" Then
                        str거래처조건 = " AND (" & str거래처조건 & ")"
                    End If
                End With


                strSQL_매입매출 = ""

                Select Case g_작업환경.DB종류
                    Case "MDB"
                    Case Else
                        ' Each flag adds its own sums here, without the b세액미포함금액계산 test that the
                        ' slip-driven method places on b매입 and b매출.
                        If b매입 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.합계금액 ELSE 0 END) as 매입금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.부가세 ELSE 0 END) as 매입부가세합계"
                        End If

                        If b매출 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.합계금액 ELSE 0 END) as 매출금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                        End If

                        If bVAT포함매출 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' AND 전표.부가세 <> 0 THEN 전표.합계금액 ELSE 0 END) as 매출금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' AND 전표.부가세 <> 0 THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' AND 전표.부가세 <> 0 THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                        End If

                        If b세액미포함금액계산 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.공급가액 ELSE 0 END) as 매입금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.부가세 ELSE 0 END) as 매입부가세합계"
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.공급가액 ELSE 0 END) as 매출금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                        End If


                        ' These placeholders mirror the slip-driven method, so A.* still exposes
                        ' the 매입 and 매출 sum names when the matching flags are off.
                        If b매입 = 0 And b세액미포함금액계산 = 0 Then
                            strSQL_매입매출 = strSQL_매입매출 & ", 0 as 매입금액합계, 0 as 매입부가세합계"
                        End If

                        If b매출 = 0 And bVAT포함매출 = 0 And b세액미포함금액계산 = 0 Then
                            strSQL_매입매출 = strSQL_매입매출 & ", 0 as 매출금액합계, 0 as 매출부가세합계, 0 as 매출원가합계"
                        End If
                End Select

                ' Subquery A carries no customer-name columns in this variant and groups by code
                ' only; names come from D.
                strSQL_전표 = "SELECT " & " 전표.거래처코드" & strSQL_매입매출 & " FROM " & strDB소유자명 & cls전표.TBLNAME_전표 & " 전표"

                strSQL_전표 = strSQL_전표 & " WHERE 전표.거래일자 >=" & strDateS
                strSQL_전표 = strSQL_전표 & "     AND 전표.거래일자 <=" & strDateE
                If b매입 Or b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then strSQL_전표 = strSQL_전표 & " AND ("
                If b매입 Or b세액미포함금액계산 Then
                    strSQL_전표 = strSQL_전표 & "전표.전표종류='" & cls전표종류.매입 & "'"

                End If
                If b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                    If b매입 Or b세액미포함금액계산 Then
                        strSQL_전표 = strSQL_전표 & " or "
                    End If
                    strSQL_전표 = strSQL_전표 & "전표.전표종류='" & cls전표종류.매출 & "'"
                    strSQL_전표 = strSQL_전표 & "or 전표.전표종류='" & cls전표종류.AS선출고 & "'"
                End If
                If b매입 Or b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then strSQL_전표 = strSQL_전표 & ")"

                strSQL_전표 = strSQL_전표 & str거래처조건

                strSQL_전표 = strSQL_전표 & "     AND 전표.폐기여부='N'"


                strSQL_전표 = strSQL_전표 & " GROUP BY 전표.거래처코드"


                ' Subquery D selects issued, non-discarded kind '2' and '5' invoices in the range.
                ' It groups them by customer code and the master name columns, which are taken
                ' through the LEFT JOIN on the master's code column.
                strSQL_계산서 = " SELECT 대장.거래처코드" & strFIELD_거래처
                strSQL_계산서 = strSQL_계산서 & ", SUM(case when 대장.계산서종류='2' then 대장.합계금액 else 0 end) AS 계산서합계금액"
                strSQL_계산서 = strSQL_계산서 & ", SUM(case when 대장.계산서종류='2' then 대장.합계공급가액 else 0 end) AS 계산서합계공급가액"
                strSQL_계산서 = strSQL_계산서 & ", SUM(case when 대장.계산서종류='2' then 대장.합계세액 else 0 end) AS 계산서합계세액"
                strSQL_계산서 = strSQL_계산서 & ", SUM(case when 대장.계산서종류='5' then 대장.합계금액 else 0 end) AS 매입계산서합계금액"
                strSQL_계산서 = strSQL_계산서 & ", SUM(case when 대장.계산서종류='5' then 대장.합계공급가액 else 0 end) AS 매입계산서합계공급가액"
                strSQL_계산서 = strSQL_계산서 & ", SUM(case when 대장.계산서종류='5' then 대장.합계세액 else 0 end) AS 매입계산서합계세액"
                strSQL_계산서 = strSQL_계산서 & " FROM " & strDB소유자명 & cls계산서발행대장.TBLNAME_계산서발행대장 & " 대장"

                strSQL_계산서 = strSQL_계산서 & _
                "  LEFT JOIN " & cls거래처마스터_필드정보.str테이블명 & " 거래처 ON 대장.거래처코드=거래처." & str전표조건

                strSQL_계산서 = strSQL_계산서 & " WHERE 대장.등록일자 >=" & strDateS
                strSQL_계산서 = strSQL_계산서 & " AND 대장.등록일자 <=" & strDateE
                strSQL_계산서 = strSQL_계산서 & " AND (대장.계산서종류='2' or 대장.계산서종류='5')"
                strSQL_계산서 = strSQL_계산서 & " AND 대장.폐기여부='N'"
                strSQL_계산서 = strSQL_계산서 & " AND 대장.발행여부='Y'"

                strSQL_계산서 = strSQL_계산서 & " GROUP BY 대장.거래처코드" & strSQL_거래처별

                ' The outer branch adds D.거래처명 and D.상호 after A.*. Since A selects no names, these
                ' are the only name columns, and the outer ORDER BY A.거래처명 sorts on them.
                strSQL = strSQL & _
                "SELECT A.*, D.거래처명, D.상호"
                strSQL = strSQL & _
                ",'" & strSaupname(nIndex_DB) & "' as 사업장" & _
                ", (B.외상매출차변 - B.외상매출대변) AS 외상매출금" & _
                ", (B.외상매입대변 - B.외상매입차변) AS 외상매입금"
                strSQL = strSQL & _
                ", (B.외상매출차변 - B.외상매출대변) - (B.외상매입대변 - B.외상매입차변) AS 외상잔액"
                strSQL = strSQL & _
                ", C.여신한도액, C.여신일수"
                strSQL = strSQL & _
                ", D.계산서합계금액, D.계산서합계공급가액"
                strSQL = strSQL & _
                ", D.매입계산서합계금액, D.매입계산서합계공급가액"
                strSQL = strSQL & _
                " FROM (" & strSQL_계산서 & ") D"
                strSQL = strSQL & _
                " LEFT JOIN (" & strSQL_전표 & ") A ON A.거래처코드=D.거래처코드"
                ' B and C join on D.거래처코드, because A.거래처코드 is NULL for customers with no slips.
                strSQL = strSQL & _
                " LEFT JOIN " & strDB소유자명 & cls거래처원장.TBLNAME_거래처원장 & " B ON D.거래처코드=B.거래처코드"
                strSQL = strSQL & "           AND B.자료종류='4'"
                strSQL = strSQL & "           AND B.거래일자=" & str기말일자
                strSQL = strSQL & "           AND B.폐기여부='N'"
                strSQL = strSQL & _
                " LEFT JOIN " & strDB소유자명 & cls거래처여신한도.TBLNAME_거래처여신한도 & " C ON D.거래처코드=C.거래처코드"

                ' A single-site run stops after this first branch; an integrated run moves on to
                ' the next site.
                nIndex_DB = nIndex_DB + 1
                If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Then
                    Exit Do
                End If

            Loop
            strSQL = "SELECT * FROM (" & strSQL & ") AS A"
            If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Or (조건_b통합집계 And 조건_사업장코드 = "") Then
                strSQL = strSQL & " ORDER BY A.거래처명"
            End If

            cmd.CommandText = strSQL
            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            Dim ni As Integer = 0
            Dim rowIndex As Integer = 0


            Dim rec합계 As Integer = dt.Rows.Count
            spread거래처별매입매출실적표.ActiveSheet.RowCount = rec합계
            ' Totals use the same flags and column names as the slip-driven method, but over the
            ' invoice-driven row set.
            For rowIndex = 0 To rec합계 - 1
                rowrec = dt.Rows(rowIndex)

                If b매입 Or b세액미포함금액계산 Then
                    매입금액합계 = 매입금액합계 + CType(checknull(rowrec.Item("매입금액합계"), "D"), Double)
                    매입부가세합계 = 매입부가세합계 + CType(checknull(rowrec.Item("매입부가세합계"), "D"), Double)
                End If


                If b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                    매출금액합계 = 매출금액합계 + CType(checknull(rowrec.Item("매출금액합계"), "D"), Double)
                    매출부가세합계 = 매출부가세합계 + CType(checknull(rowrec.Item("매출부가세합계"), "D"), Double)

                    매출원가합계 = 매출원가합계 + CType(checknull(rowrec.Item("매출원가합계"), "D"), Double)
                End If

            Next
            If b세액미포함금액계산 Then
                매출이익 = 매출금액합계 - 매출원가합계
            Else
                매출이익 = 매출금액합계 - 매출부가세합계 - 매출원가합계
            End If

            n자료개수 = rec합계
            For rowIndex = 0 To rec합계 - 1
                rowrec = dt.Rows(rowIndex)
                ni = 0
                ' The cell mapping is the same 16-column layout driven by strFieldArray as the
                ' slip-driven method, so both methods read the same result column names.
                Do
                    ds = ""
                    Select Case ni
                        Case 3, 7
                            ds = format_internal(CType(checknull(rowrec.Item(strFieldArray(ni)), "D"), Double))
                        Case 4

                            If b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                                If 매출금액합계 <> 0 Then
                                    ds = CType(checknull(rowrec.Item("매출금액합계"), "D"), Double) * 100 / 매출금액합계
                                Else
                                    ds = ""
                                End If
                            End If
                        Case 5
                        Case 8
                            If b매입 Or b세액미포함금액계산 Then
                                If 매입금액합계 <> 0 Then
                                    ds = CType(checknull(rowrec.Item("매입금액합계"), "D"), Double) * 100 / 매입금액합계
                                Else
                                    ds = ""
                                End If
                            End If
                        Case 9
                        Case 6
                            If b세액미포함금액계산 Then
                                ds = format_internal(CType(checknull(rowrec.Item("계산서합계공급가액"), "D"), Double))
                            Else
                                ds = format_internal(CType(checknull(rowrec.Item(strFieldArray(ni)), "D"), Double))
                            End If
                        Case 10
                            If b세액미포함금액계산 Then
                                ds = format_internal(CType(checknull(rowrec.Item("매입계산서합계공급가액"), "D"), Double))
                            Else
                                ds = format_internal(CType(checknull(rowrec.Item(strFieldArray(ni)), "D"), Double))
                            End If
                        Case Else
                            If strFieldArray(ni) <> "" Then
                                ds = checknull(rowrec.Item(strFieldArray(ni)), "S")
                            End If
                    End Select
                    spread거래처별매입매출실적표.ActiveSheet.Cells(rowIndex, ni).Text = ds

                    ni = ni + 1
                Loop Until ni > 15
            Next

            dt.Clear()

        Catch ex As Exception

            ' The error path is the same: reset the command, then rethrow as a new Exception that
            ' carries the original text.
            bResult = False
            resetodbcCmd(cmd, dr)

            Throw New Exception(ex.ToString)

        End Try


        resetodbcCmd(cmd, dr)
        Return bResult

    End Function

    ''' <summary>
    ''' Customer-based entry point. Its query and fill code match loadSpread거래처별매입매출실적표계산서기준
    ''' statement for statement. Invoice subquery D drives, with slip sums A, ledger B and credit
    ''' limit C LEFT JOINed on D.거래처코드, so its rows are the customers with issued kind '2' or '5'
    ''' invoices in the range.
    ''' </summary>
    Public Function loadSpread거래처별매입매출실적표거래처기준(ByVal spread거래처별매입매출실적표 As FarPoint.Win.Spread.FpSpread, ByVal strFieldArray() As String, ByVal COL_COUNT As Integer)
        Dim cmd As OdbcCommand
        Dim adapter As New OdbcDataAdapter
        Dim dr As OdbcDataReader
        Dim dt As New DataTable
        Dim rowrec As DataRow
        Dim bResult As Boolean = True

        Dim nIndex_DB As Integer = 0
        Dim ds As String

        Dim strSQL As String
        Dim strSQL_거래처별 As String
        Dim strSQL_매입매출 As String
        Dim strSQL_전표 As String
        Dim strSQL_계산서 As String
        Dim strDB소유자명 As String
        Dim strFIELD_거래처 As String
        Dim str전표조건 As String
        Dim strDateS, strDateE As String
        Dim str거래처조건 As String
        Dim str기초일자, str기말일자 As String


        str기초일자 = getStr기초일자(dt시작일자)
        str기말일자 = getStr기말일자(dt종료일자)
        Dim cls사업장정보 As New cls사업장정보("")

        strDB소유자명 = ""

        Try
            initResult()

            spread거래처별매입매출실적표.ActiveSheet.RowCount = 0

            ' Picks the target prefix from the chosen site or from the environment, exactly as the
            ' other single-or-integrated loads do.
            If 조건_사업장코드 <> "" Then
                If Not cls사업장정보.read레코드(조건_사업장코드) Then
                    Exit Try
                End If
                strDB소유자명 = cls사업장정보.DB명
                If cls사업장정보.DB소유자명 <> "" Then
                    strDB소유자명 = strDB소유자명 & "." & cls사업장정보.DB소유자명
                End If
            Else
                strDB소유자명 = g_작업환경.DB명
                If g_작업환경.DB종류 = "MSSQL" Then
                    strDB소유자명 = strDB소유자명 & ".dbo"
                End If
            End If
            strDB소유자명 = strDB소유자명 & "."

            setodbcCmd(cmd, dr)
            strSQL = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
            strSQL = strSQL & " ORDER BY 사업장코드"
            cmd.CommandText = strSQL
            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            Dim strDBname() As String
            Dim strSaupname() As String
            If (dt.Rows.Count()) > 0 Then
                ReDim strDBname(dt.Rows.Count - 1)
                ReDim strSaupname(dt.Rows.Count - 1)
                For nIndex_DB = 0 To dt.Rows.Count - 1
                    rowrec = dt.Rows(nIndex_DB)
                    If checknull(rowrec.Item("DB소유자명"), "S") <> "" Then
                        strDBname(nIndex_DB) = checknull(rowrec.Item("DB명"), "S") & "." & checknull(rowrec.Item("DB소유자명"), "S")
                    Else
                        strDBname(nIndex_DB) = checknull(rowrec.Item("DB명"), "S")
                    End If
                    strDBname(nIndex_DB) = strDBname(nIndex_DB) & "."
                    strSaupname(nIndex_DB) = checknull(rowrec.Item("사업장명"), "S")
                Next
            End If
            dt.Clear()

            nIndex_DB = 0
            Dim nDBname_UB As Integer = -1
            If Not strDBname Is Nothing Then nDBname_UB = UBound(strDBname)

            ' If the target prefix matches no listed site, nIndex_DB ends past the last entry and
            ' no branch is built.
            If 조건_사업장코드 <> "" Or Not 조건_b통합집계 Then
                For nIndex_DB = 0 To nDBname_UB
                    If strDBname(nIndex_DB).ToLower = strDB소유자명.ToLower Then
                        Exit For
                    End If
                Next
            End If

            strDateS = DATE_QT & dt시작일자.ToShortDateString & DATE_QT
            strDateE = DATE_QT & dt종료일자.ToShortDateString & DATE_QT

            Dim cls거래처마스터_필드정보 As New cls거래처마스터_필드정보

            strSQL = ""
            ' Each site contributes one invoice-driven branch. UNION joins them, and the site name
            ' literal keeps rows from different sites apart.
            Do While nIndex_DB <= nDBname_UB
                strDB소유자명 = strDBname(nIndex_DB)

                If strSQL <> "" Then
                    strSQL = strSQL & ControlChars.NewLine & " UNION " & ControlChars.NewLine
                End If

                cls거래처마스터_필드정보.get사용레코드(strDB소유자명)

                With cls거래처마스터_필드정보
                    strFIELD_거래처 = ""

                    strSQL_거래처별 = ""

                    str거래처조건 = ""


                    If .거래처명 <> "" Then
                        strFIELD_거래처 = strFIELD_거래처 & ", 거래처." & .거래처명 & " as 거래처명"
                        ds = .거래처명
                        If Trim(str검색어) <> "" Then
                            If str거래처조건 <> "" Then
                                str거래처조건 = str거래처조건 & " OR "
                            End If
                            str거래처조건 = str거래처조건 & " 거래처." & .거래처명 & " LIKE ?"
                            ' This search parameter is bound positionally, in step with the LIKE ?
                            ' markers of the same branch.
                            cmd.Parameters.AddWithValue("@검색어", "%" & Trim(str검색어) & "%")
                        End If

                    Else
                        strFIELD_거래처 = strFIELD_거래처 & ", '' as 거래처명"
                        ds = "거래처명"
                    End If

                    strSQL_거래처별 = strSQL_거래처별 & ", 거래처." & ds

                    If .상호 <> "" Then
                        strFIELD_거래처 = strFIELD_거래처 & ", 거래처." & .상호 & " as 상호"
                        strSQL_거래처별 = strSQL_거래처별 & ", 거래처." & .상호
                        If Trim(str검색어) <> "" Then
                            If str거래처조건 <> "" Then
                                str거래처조건 = str거래처조건 & " OR "
                            End If
                            str거래처조건 = str거래처조건 & " 거래처." & .상호 & " LIKE ?"
                            cmd.Parameters.AddWithValue("@검색어", "%" & Trim(str검색어) & "%")
                        End If
                    Else
                        strFIELD_거래처 = strFIELD_거래처 & ", '' as 상호"
                        strSQL_거래처별 = strSQL_거래처별 & ", 거래처.상호"
                    End If

                    str전표조건 = .거래처코드

                    If str거래처조건 <> "" Then
                        str거래처조건 = " AND (" & str거래처조건 & ")"
                    End If
                End With


                strSQL_매입매출 = ""

                Select Case g_작업환경.DB종류
                    Case "MDB"
                    Case Else
                        ' Every flag contributes its own sum columns, independently of
                        ' supply-value mode.
                        If b매입 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.합계금액 ELSE 0 END) as 매입금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.부가세 ELSE 0 END) as 매입부가세합계"
                        End If

                        If b매출 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.합계금액 ELSE 0 END) as 매출금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                        End If

                        If bVAT포함매출 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' AND 전표.부가세 <> 0 THEN 전표.합계금액 ELSE 0 END) as 매출금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' AND 전표.부가세 <> 0 THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' AND 전표.부가세 <> 0 THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                        End If

                        If b세액미포함금액계산 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.공급가액 ELSE 0 END) as 매입금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.부가세 ELSE 0 END) as 매입부가세합계"
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.공급가액 ELSE 0 END) as 매출금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                        End If


                        ' Zero placeholders cover whichever side is off, so the summing pass can
                        ' always read 매입금액합계 and 매출금액합계.
                        If b매입 = 0 And b세액미포함금액계산 = 0 Then
                            strSQL_매입매출 = strSQL_매입매출 & ", 0 as 매입금액합계, 0 as 매입부가세합계"
                        End If

                        If b매출 = 0 And bVAT포함매출 = 0 And b세액미포함금액계산 = 0 Then
                            strSQL_매입매출 = strSQL_매입매출 & ", 0 as 매출금액합계, 0 as 매출부가세합계, 0 as 매출원가합계"
                        End If
                End Select

                strSQL_전표 = "SELECT " & " 전표.거래처코드" & strSQL_매입매출 & " FROM " & strDB소유자명 & cls전표.TBLNAME_전표 & " 전표"

                strSQL_전표 = strSQL_전표 & " WHERE 전표.거래일자 >=" & strDateS
                strSQL_전표 = strSQL_전표 & "     AND 전표.거래일자 <=" & strDateE
                If b매입 Or b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then strSQL_전표 = strSQL_전표 & " AND ("
                If b매입 Or b세액미포함금액계산 Then
                    strSQL_전표 = strSQL_전표 & "전표.전표종류='" & cls전표종류.매입 & "'"

                End If
                If b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                    If b매입 Or b세액미포함금액계산 Then
                        strSQL_전표 = strSQL_전표 & " or "
                    End If
                    strSQL_전표 = strSQL_전표 & "전표.전표종류='" & cls전표종류.매출 & "'"
                    strSQL_전표 = strSQL_전표 & "or 전표.전표종류='" & cls전표종류.AS선출고 & "'"
                End If
                If b매입 Or b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then strSQL_전표 = strSQL_전표 & ")"

                strSQL_전표 = strSQL_전표 & str거래처조건

                strSQL_전표 = strSQL_전표 & "     AND 전표.폐기여부='N'"


                strSQL_전표 = strSQL_전표 & " GROUP BY 전표.거래처코드"


                ' Invoice subquery D picks up the master name columns, so invoiced customers are
                ' named even when they have no slips.
                strSQL_계산서 = " SELECT 대장.거래처코드" & strFIELD_거래처
                strSQL_계산서 = strSQL_계산서 & ", SUM(case when 대장.계산서종류='2' then 대장.합계금액 else 0 end) AS 계산서합계금액"
                strSQL_계산서 = strSQL_계산서 & ", SUM(case when 대장.계산서종류='2' then 대장.합계공급가액 else 0 end) AS 계산서합계공급가액"
                strSQL_계산서 = strSQL_계산서 & ", SUM(case when 대장.계산서종류='2' then 대장.합계세액 else 0 end) AS 계산서합계세액"
                strSQL_계산서 = strSQL_계산서 & ", SUM(case when 대장.계산서종류='5' then 대장.합계금액 else 0 end) AS 매입계산서합계금액"
                strSQL_계산서 = strSQL_계산서 & ", SUM(case when 대장.계산서종류='5' then 대장.합계공급가액 else 0 end) AS 매입계산서합계공급가액"
                strSQL_계산서 = strSQL_계산서 & ", SUM(case when 대장.계산서종류='5' then 대장.합계세액 else 0 end) AS 매입계산서합계세액"
                strSQL_계산서 = strSQL_계산서 & " FROM " & strDB소유자명 & cls계산서발행대장.TBLNAME_계산서발행대장 & " 대장"

                strSQL_계산서 = strSQL_계산서 & _
                "  LEFT JOIN " & cls거래처마스터_필드정보.str테이블명 & " 거래처 ON 대장.거래처코드=거래처." & str전표조건

                strSQL_계산서 = strSQL_계산서 & " WHERE 대장.등록일자 >=" & strDateS
                strSQL_계산서 = strSQL_계산서 & " AND 대장.등록일자 <=" & strDateE
                strSQL_계산서 = strSQL_계산서 & " AND (대장.계산서종류='2' or 대장.계산서종류='5')"
                strSQL_계산서 = strSQL_계산서 & " AND 대장.폐기여부='N'"
                strSQL_계산서 = strSQL_계산서 & " AND 대장.발행여부='Y'"

                ' GROUP BY repeats the name and 상호 columns selected into D. With master columns N
                ' and S it reads GROUP BY 대장.거래처코드, 거래처.N, 거래처.S.
                strSQL_계산서 = strSQL_계산서 & " GROUP BY 대장.거래처코드" & strSQL_거래처별

                strSQL = strSQL & _
                "SELECT A.*, D.거래처명, D.상호"
                strSQL = strSQL & _
                ",'" & strSaupname(nIndex_DB) & "' as 사업장" & _
                ", (B.외상매출차변 - B.외상매출대변) AS 외상매출금" & _
                ", (B.외상매입대변 - B.외상매입차변) AS 외상매입금"
                strSQL = strSQL & _
                ", (B.외상매출차변 - B.외상매출대변) - (B.외상매입대변 - B.외상매입차변) AS 외상잔액"
                strSQL = strSQL & _
                ", C.여신한도액, C.여신일수"
                strSQL = strSQL & _
                ", D.계산서합계금액, D.계산서합계공급가액"
                strSQL = strSQL & _
                ", D.매입계산서합계금액, D.매입계산서합계공급가액"
                strSQL = strSQL & _
                " FROM (" & strSQL_계산서 & ") D"
                ' Slip sums join onto invoices, so a customer's A columns are NULL when it had
                ' invoices but no matching slips.
                strSQL = strSQL & _
                " LEFT JOIN (" & strSQL_전표 & ") A ON A.거래처코드=D.거래처코드"
                strSQL = strSQL & _
                " LEFT JOIN " & strDB소유자명 & cls거래처원장.TBLNAME_거래처원장 & " B ON D.거래처코드=B.거래처코드"
                strSQL = strSQL & "           AND B.자료종류='4'"
                strSQL = strSQL & "           AND B.거래일자=" & str기말일자
                strSQL = strSQL & "           AND B.폐기여부='N'"
                strSQL = strSQL & _
                " LEFT JOIN " & strDB소유자명 & cls거래처여신한도.TBLNAME_거래처여신한도 & " C ON D.거래처코드=C.거래처코드"

                nIndex_DB = nIndex_DB + 1
                If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Then
                    Exit Do
                End If

            Loop
            ' The outer wrapper sorts every site's rows together by customer name; the condition
            ' is true for every flag combination.
            strSQL = "SELECT * FROM (" & strSQL & ") AS A"
            If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Or (조건_b통합집계 And 조건_사업장코드 = "") Then
                strSQL = strSQL & " ORDER BY A.거래처명"
            End If

            cmd.CommandText = strSQL
            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            Dim ni As Integer = 0
            Dim rowIndex As Integer = 0


            ' RowCount is set before any cell is written, so every Cells(rowIndex, ni) addresses
            ' an existing row.
            Dim rec합계 As Integer = dt.Rows.Count
            spread거래처별매입매출실적표.ActiveSheet.RowCount = rec합계
            For rowIndex = 0 To rec합계 - 1
                rowrec = dt.Rows(rowIndex)

                If b매입 Or b세액미포함금액계산 Then
                    매입금액합계 = 매입금액합계 + CType(checknull(rowrec.Item("매입금액합계"), "D"), Double)
                    매입부가세합계 = 매입부가세합계 + CType(checknull(rowrec.Item("매입부가세합계"), "D"), Double)
                End If


                If b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                    매출금액합계 = 매출금액합계 + CType(checknull(rowrec.Item("매출금액합계"), "D"), Double)
                    매출부가세합계 = 매출부가세합계 + CType(checknull(rowrec.Item("매출부가세합계"), "D"), Double)

                    매출원가합계 = 매출원가합계 + CType(checknull(rowrec.Item("매출원가합계"), "D"), Double)
                End If

            Next
            ' Example without supply-value mode: sales of 2,200 with VAT 200 and cost 1,500 give
            ' 매출이익 500. In supply-value mode, sales of 2,000 with cost 1,500 also give 500.
            If b세액미포함금액계산 Then
                매출이익 = 매출금액합계 - 매출원가합계
            Else
                매출이익 = 매출금액합계 - 매출부가세합계 - 매출원가합계
            End If

            n자료개수 = rec합계
            For rowIndex = 0 To rec합계 - 1
                rowrec = dt.Rows(rowIndex)
                ni = 0
                ' Fills 16 columns per row, 0 through 15, with the same case mapping as the other
                ' two strFieldArray-driven loads.
                Do
                    ds = ""
                    Select Case ni
                        Case 3, 7
                            ds = format_internal(CType(checknull(rowrec.Item(strFieldArray(ni)), "D"), Double))
                        Case 4

                            If b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                                If 매출금액합계 <> 0 Then
                                    ds = CType(checknull(rowrec.Item("매출금액합계"), "D"), Double) * 100 / 매출금액합계
                                Else
                                    ds = ""
                                End If
                            End If
                        Case 5
                        Case 8
                            If b매입 Or b세액미포함금액계산 Then
                                If 매입금액합계 <> 0 Then
                                    ds = CType(checknull(rowrec.Item("매입금액합계"), "D"), Double) * 100 / 매입금액합계
                                Else
                                    ds = ""
                                End If
                            End If
                        Case 9
                        Case 6
                            If b세액미포함금액계산 Then
                                ds = format_internal(CType(checknull(rowrec.Item("계산서합계공급가액"), "D"), Double))
                            Else
                                ds = format_internal(CType(checknull(rowrec.Item(strFieldArray(ni)), "D"), Double))
                            End If
                        Case 10
                            If b세액미포함금액계산 Then
                                ds = format_internal(CType(checknull(rowrec.Item("매입계산서합계공급가액"), "D"), Double))
                            Else
                                ds = format_internal(CType(checknull(rowrec.Item(strFieldArray(ni)), "D"), Double))
                            End If
                        Case Else
                            If strFieldArray(ni) <> "" Then
                                ds = checknull(rowrec.Item(strFieldArray(ni)), "S")
                            End If
                    End Select
                    spread거래처별매입매출실적표.ActiveSheet.Cells(rowIndex, ni).Text = ds

                    ni = ni + 1
                Loop Until ni > 15
            Next

            dt.Clear()

        Catch ex As Exception

            ' Failures reset the command and rethrow, so the sheet may be left with RowCount 0 or
            ' partly written rows.
            bResult = False
            resetodbcCmd(cmd, dr)

            Throw New Exception(ex.ToString)

        End Try


        resetodbcCmd(cmd, dr)
        Return bResult

    End Function

    ''' <summary>
    ''' Integrated-layout variant of the slip-driven report. The query is built as in
    ''' loadSpread거래처별매입매출실적표, but each flag adds its own sums independently. Cells are mapped
    ''' through COL_LIST_통합실적표 and strFieldArray_통합실적표 instead of a caller's array, so all 17
    ''' columns are filled, including receivables, the balance and the credit limits.
    ''' </summary>
    Public Function loadSpread거래처별매입매출실적표_통합(ByVal spread거래처별매입매출실적표 As FarPoint.Win.Spread.FpSpread)
        Dim cmd As OdbcCommand
        Dim adapter As New OdbcDataAdapter
        Dim dr As OdbcDataReader
        Dim dt As New DataTable
        Dim rowrec As DataRow
        Dim bResult As Boolean = True

        Dim nIndex_DB As Integer = 0
        Dim ds As String

        Dim strSQL As String
        Dim strSQL_거래처별 As String
        Dim strSQL_매입매출 As String
        Dim strSQL_전표 As String
        Dim strDB소유자명 As String
        Dim strFIELD_거래처 As String
        Dim str전표조건 As String
        Dim strDateS, strDateE As String
        Dim str거래처조건 As String
        Dim str기초일자, str기말일자 As String


        str기초일자 = getStr기초일자(dt시작일자)
        str기말일자 = getStr기말일자(dt종료일자)
        Dim cls사업장정보 As New cls사업장정보("")

        strDB소유자명 = ""

        Dim cls상품마스터_필드정보 As New cls상품마스터_필드정보
        Try
            initResult()

            spread거래처별매입매출실적표.ActiveSheet.RowCount = 0

            ' Target prefix selection is identical to the other loads: chosen site or current
            ' database, with a trailing dot.
            If 조건_사업장코드 <> "" Then
                If Not cls사업장정보.read레코드(조건_사업장코드) Then
                    Exit Try
                End If
                strDB소유자명 = cls사업장정보.DB명
                If cls사업장정보.DB소유자명 <> "" Then
                    strDB소유자명 = strDB소유자명 & "." & cls사업장정보.DB소유자명
                End If
            Else
                strDB소유자명 = g_작업환경.DB명
                If g_작업환경.DB종류 = "MSSQL" Then
                    strDB소유자명 = strDB소유자명 & ".dbo"
                End If
            End If
            strDB소유자명 = strDB소유자명 & "."

            setodbcCmd(cmd, dr)
            strSQL = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
            strSQL = strSQL & " ORDER BY 사업장코드"
            cmd.CommandText = strSQL
            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            Dim strDBname() As String
            Dim strSaupname() As String
            If (dt.Rows.Count()) > 0 Then
                ReDim strDBname(dt.Rows.Count - 1)
                ReDim strSaupname(dt.Rows.Count - 1)
                For nIndex_DB = 0 To dt.Rows.Count - 1
                    rowrec = dt.Rows(nIndex_DB)
                    If checknull(rowrec.Item("DB소유자명"), "S") <> "" Then
                        strDBname(nIndex_DB) = checknull(rowrec.Item("DB명"), "S") & "." & checknull(rowrec.Item("DB소유자명"), "S")
                    Else
                        strDBname(nIndex_DB) = checknull(rowrec.Item("DB명"), "S")
                    End If
                    strDBname(nIndex_DB) = strDBname(nIndex_DB) & "."
                    strSaupname(nIndex_DB) = checknull(rowrec.Item("사업장명"), "S")
                Next
            End If
            dt.Clear()

            nIndex_DB = 0
            Dim nDBname_UB As Integer = -1
            If Not strDBname Is Nothing Then nDBname_UB = UBound(strDBname)

            ' When integrating without a code, the For search is skipped and every listed site
            ' contributes a branch.
            If 조건_사업장코드 <> "" Or Not 조건_b통합집계 Then
                For nIndex_DB = 0 To nDBname_UB
                    If strDBname(nIndex_DB).ToLower = strDB소유자명.ToLower Then
                        Exit For
                    End If
                Next
            End If

            strDateS = DATE_QT & dt시작일자.ToShortDateString & DATE_QT
            strDateE = DATE_QT & dt종료일자.ToShortDateString & DATE_QT

            Dim cls거래처마스터_필드정보 As New cls거래처마스터_필드정보

            strSQL = ""
            ' Each branch is a slip-driven query for one site, tagged with that site's name in the
            ' 사업장 column.
            Do While nIndex_DB <= nDBname_UB
                strDB소유자명 = strDBname(nIndex_DB)

                If strSQL <> "" Then
                    strSQL = strSQL & ControlChars.NewLine & " UNION " & ControlChars.NewLine
                End If

                cls거래처마스터_필드정보.get사용레코드(strDB소유자명)

                With cls거래처마스터_필드정보
                    strFIELD_거래처 = ""

                    strSQL_거래처별 = ""

                    str거래처조건 = ""


                    If .거래처명 <> "" Then
                        strFIELD_거래처 = strFIELD_거래처 & ", 거래처." & .거래처명 & " as 거래처명"
                        ds = .거래처명
                        If Trim(str검색어) <> "" Then
                            If str거래처조건 <> "" Then
                                str거래처조건 = str거래처조건 & " OR "
                            End If
                            str거래처조건 = str거래처조건 & " 거래처." & .거래처명 & " LIKE ?"
                            ' Positional parameter for this branch's name LIKE ?. The parameters
                            ' accumulate on the one command across all branches.
                            cmd.Parameters.AddWithValue("@검색어", "%" & Trim(str검색어) & "%")
                        End If

                    Else
                        strFIELD_거래처 = strFIELD_거래처 & ", '' as 거래처명"
                        ds = "거래처명"
                    End If

                    strSQL_거래처별 = strSQL_거래처별 & ", 거래처." & ds

                    If .상호 <> "" Then
                        strFIELD_거래처 = strFIELD_거래처 & ", 거래처." & .상호 & " as 상호"
                        strSQL_거래처별 = strSQL_거래처별 & ", 거래처." & .상호
                        If Trim(str검색어) <> "" Then
                            If str거래처조건 <> "" Then
                                str거래처조건 = str거래처조건 & " OR "
                            End If
                            str거래처조건 = str거래처조건 & " 거래처." & .상호 & " LIKE ?"
                            cmd.Parameters.AddWithValue("@검색어", "%" & Trim(str검색어) & "%")
                        End If
                    Else
                        strFIELD_거래처 = strFIELD_거래처 & ", '' as 상호"
                        strSQL_거래처별 = strSQL_거래처별 & ", 거래처.상호"
                    End If

                    str전표조건 = .거래처코드

                    If str거래처조건 <> "" Then
                        str거래처조건 = " AND (" & str거래처조건 & ")"
                    End If
                End With


                strSQL_매입매출 = ""

                Select Case g_작업환경.DB종류
                    Case "MDB"
                    Case Else
                        ' Here b매입 and b세액미포함금액계산 each add their own 매입 sums, without the
                        ' exclusion used in loadSpread거래처별매입매출실적표.
                        If b매입 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.합계금액 ELSE 0 END) as 매입금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.부가세 ELSE 0 END) as 매입부가세합계"
                        End If

                        If b매출 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.합계금액 ELSE 0 END) as 매출금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                        End If

                        If bVAT포함매출 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' AND 전표.부가세 <> 0 THEN 전표.합계금액 ELSE 0 END) as 매출금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' AND 전표.부가세 <> 0 THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' AND 전표.부가세 <> 0 THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                        End If

                        If b세액미포함금액계산 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.공급가액 ELSE 0 END) as 매입금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.부가세 ELSE 0 END) as 매입부가세합계"
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.공급가액 ELSE 0 END) as 매출금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                        End If


                        ' Placeholders apply only when no flag produces real sums for that side.
                        If b매입 = 0 And b세액미포함금액계산 = 0 Then
                            strSQL_매입매출 = strSQL_매입매출 & ", 0 as 매입금액합계, 0 as 매입부가세합계"
                        End If

                        If b매출 = 0 And bVAT포함매출 = 0 And b세액미포함금액계산 = 0 Then
                            strSQL_매입매출 = strSQL_매입매출 & ", 0 as 매출금액합계, 0 as 매출부가세합계, 0 as 매출원가합계"
                        End If

                End Select

                ' Subquery A is the same as in the slip-driven method: slips grouped by code and
                ' master name columns, with the master LEFT JOINed by its code column.
                strSQL_전표 = "SELECT " & " 전표.거래처코드" & strFIELD_거래처 & strSQL_매입매출 & " FROM " & strDB소유자명 & cls전표.TBLNAME_전표 & " 전표" & _
                "     LEFT JOIN " & cls거래처마스터_필드정보.str테이블명 & " 거래처 ON 전표.거래처코드=거래처." & str전표조건

                strSQL_전표 = strSQL_전표 & " WHERE 전표.거래일자 >=" & strDateS
                strSQL_전표 = strSQL_전표 & "     AND 전표.거래일자 <=" & strDateE
                If b매입 Or b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then strSQL_전표 = strSQL_전표 & " AND ("
                If b매입 Or b세액미포함금액계산 Then
                    strSQL_전표 = strSQL_전표 & "전표.전표종류='" & cls전표종류.매입 & "'"
                End If

                If b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                    If b매입 Or b세액미포함금액계산 Then
                        strSQL_전표 = strSQL_전표 & " or "
                    End If
                    strSQL_전표 = strSQL_전표 & "전표.전표종류='" & cls전표종류.매출 & "'"
                    strSQL_전표 = strSQL_전표 & "or 전표.전표종류='" & cls전표종류.AS선출고 & "'"
                End If
                If b매입 Or b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then strSQL_전표 = strSQL_전표 & ")"

                strSQL_전표 = strSQL_전표 & str거래처조건

                strSQL_전표 = strSQL_전표 & "     AND 전표.폐기여부='N'"


                strSQL_전표 = strSQL_전표 & " GROUP BY 전표.거래처코드" & strSQL_거래처별


                ' The 외상잔액 column combines both balances: receivable 800 and payable 300 give 500.
                strSQL = strSQL & _
                "SELECT A.*,'" & strSaupname(nIndex_DB) & "' as 사업장" & _
                ", (B.외상매출차변 - B.외상매출대변) AS 외상매출금" & _
                ", (B.외상매입대변 - B.외상매입차변) AS 외상매입금"
                strSQL = strSQL & _
                ", (B.외상매출차변 - B.외상매출대변) - (B.외상매입대변 - B.외상매입차변) AS 외상잔액"
                strSQL = strSQL & _
                ", C.여신한도액, C.여신일수"
                strSQL = strSQL & _
                ", D.계산서합계금액, D.계산서합계공급가액"
                strSQL = strSQL & _
                ", D.매입계산서합계금액, D.매입계산서합계공급가액"
                strSQL = strSQL & _
                " FROM (" & strSQL_전표 & ") A"
                strSQL = strSQL & _
                " LEFT JOIN " & strDB소유자명 & cls거래처원장.TBLNAME_거래처원장 & " B ON A.거래처코드=B.거래처코드"
                strSQL = strSQL & "           AND B.자료종류='4'"
                strSQL = strSQL & "           AND B.거래일자=" & str기말일자
                strSQL = strSQL & "           AND B.폐기여부='N'"
                strSQL = strSQL & _
                " LEFT JOIN " & strDB소유자명 & cls거래처여신한도.TBLNAME_거래처여신한도 & " C ON A.거래처코드=C.거래처코드"
                ' Invoice sums D are LEFT JOINed, so a customer with slips but no issued invoices
                ' gets NULL invoice totals.
                strSQL = strSQL & " LEFT JOIN (SELECT 대장.거래처코드"
                strSQL = strSQL & ", SUM(case when 대장.계산서종류='2' then 대장.합계금액 else 0 end) AS 계산서합계금액"
                strSQL = strSQL & ", SUM(case when 대장.계산서종류='2' then 대장.합계공급가액 else 0 end) AS 계산서합계공급가액"
                strSQL = strSQL & ", SUM(case when 대장.계산서종류='2' then 대장.합계세액 else 0 end) AS 계산서합계세액"
                strSQL = strSQL & ", SUM(case when 대장.계산서종류='5' then 대장.합계금액 else 0 end) AS 매입계산서합계금액"
                strSQL = strSQL & ", SUM(case when 대장.계산서종류='5' then 대장.합계공급가액 else 0 end) AS 매입계산서합계공급가액"
                strSQL = strSQL & ", SUM(case when 대장.계산서종류='5' then 대장.합계세액 else 0 end) AS 매입계산서합계세액"
                strSQL = strSQL & " FROM " & strDB소유자명 & cls계산서발행대장.TBLNAME_계산서발행대장 & " 대장"
                strSQL = strSQL & " WHERE 대장.등록일자 >=" & strDateS
                strSQL = strSQL & " AND 대장.등록일자 <=" & strDateE
                strSQL = strSQL & " AND (대장.계산서종류='2' or 대장.계산서종류='5')"
                strSQL = strSQL & " AND 대장.폐기여부='N'"
                strSQL = strSQL & " AND 대장.발행여부='Y'"
                strSQL = strSQL & " GROUP BY 대장.거래처코드) D ON A.거래처코드=D.거래처코드"

                ' A single-site run ends after one branch; otherwise the loop continues to the
                ' next site.
                nIndex_DB = nIndex_DB + 1
                If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Then
                    Exit Do
                End If

            Loop
            ' Rows from all sites are sorted together by customer name.
            strSQL = "select * from (" & strSQL & ") as a"
            If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Or (조건_b통합집계 And 조건_사업장코드 = "") Then
                strSQL = strSQL & " ORDER BY " & "a.거래처명"
            End If

            cmd.CommandText = strSQL
            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            Dim ni As Integer = 0
            Dim rowIndex As Integer = 0


            Dim rec합계 As Integer = dt.Rows.Count
            spread거래처별매입매출실적표.ActiveSheet.RowCount = rec합계
            ' Totals accumulate over the whole union, so ratios in an integrated run are shares of
            ' the all-site total.
            For rowIndex = 0 To rec합계 - 1
                rowrec = dt.Rows(rowIndex)

                If b매입 Or b세액미포함금액계산 Then
                    매입금액합계 = 매입금액합계 + CType(checknull(rowrec.Item("매입금액합계"), "D"), Double)
                    매입부가세합계 = 매입부가세합계 + CType(checknull(rowrec.Item("매입부가세합계"), "D"), Double)
                End If


                If b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                    매출금액합계 = 매출금액합계 + CType(checknull(rowrec.Item("매출금액합계"), "D"), Double)
                    매출부가세합계 = 매출부가세합계 + CType(checknull(rowrec.Item("매출부가세합계"), "D"), Double)

                    매출원가합계 = 매출원가합계 + CType(checknull(rowrec.Item("매출원가합계"), "D"), Double)
                End If

            Next
            ' 매출이익 uses the supply-value rule when b세액미포함금액계산 is set and the VAT-subtracting rule
            ' otherwise.
            If b세액미포함금액계산 Then
                매출이익 = 매출금액합계 - 매출원가합계
            Else
                매출이익 = 매출금액합계 - 매출부가세합계 - 매출원가합계
            End If

            n자료개수 = rec합계
            For rowIndex = 0 To rec합계 - 1
                rowrec = dt.Rows(rowIndex)
                ni = 0
                ' The loop bound is COL_LIST_통합실적표.COUNT - 1, which is 16. Adding an enum member
                ' before COUNT widens the fill, provided strFieldArray_통합실적표 gains the matching
                ' name at the same position.
                Do
                    ds = ""
                    Select Case ni
                        ' Enum values 8 and 4 index strFieldArray_통합실적표 to 매입금액합계 and 매출금액합계,
                        ' which are formatted with format_internal.
                        Case COL_LIST_통합실적표.매입금액, COL_LIST_통합실적표.매출금액
                            ds = format_internal(CType(checknull(rowrec.Item(strFieldArray_통합실적표(ni)), "D"), Double))
                        ' The sales share in percent: 300 out of a total of 1,200 gives 25. The
                        ' cell is empty when the total is zero.
                        Case COL_LIST_통합실적표.매출비율

                            If b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                                If 매출금액합계 <> 0 Then
                                    ds = CType(checknull(rowrec.Item("매출금액합계"), "D"), Double) * 100 / 매출금액합계
                                Else
                                    ds = ""
                                End If
                            End If
                        ' The rank columns are left empty.
                        Case COL_LIST_통합실적표.매출순위
                        Case COL_LIST_통합실적표.매입비율
                            If b매입 Or b세액미포함금액계산 Then
                                If 매입금액합계 <> 0 Then
                                    ds = CType(checknull(rowrec.Item("매입금액합계"), "D"), Double) * 100 / 매입금액합계
                                Else
                                    ds = ""
                                End If
                            End If
                        Case COL_LIST_통합실적표.매입순위
                        ' The invoice total switches to 계산서합계공급가액 in supply-value mode; otherwise
                        ' it reads 계산서합계금액 through the array.
                        Case COL_LIST_통합실적표.계산서합계금액
                            If b세액미포함금액계산 Then
                                ds = format_internal(CType(checknull(rowrec.Item("계산서합계공급가액"), "D"), Double))
                            Else
                                ds = format_internal(CType(checknull(rowrec.Item(strFieldArray_통합실적표(ni)), "D"), Double))
                            End If
                        Case COL_LIST_통합실적표.매입계산서합계금액
                            If b세액미포함금액계산 Then
                                ds = format_internal(CType(checknull(rowrec.Item("매입계산서합계공급가액"), "D"), Double))
                            Else
                                ds = format_internal(CType(checknull(rowrec.Item(strFieldArray_통합실적표(ni)), "D"), Double))
                            End If
                        ' Case Else covers 사업장, 거래처코드, 거래처명, 상호, 외상매출금, 외상매입금, 외상잔액, 여신한도 and
                        ' 여신일수. These are copied as text through checknull with "S", so the
                        ' balances and limits do not pass through format_internal.
                        Case Else
                            If strFieldArray_통합실적표(ni) <> "" Then
                                ds = checknull(rowrec.Item(strFieldArray_통합실적표(ni)), "S")
                            End If
                    End Select
                    ' Each enum position maps directly to the sheet column of the same index.
                    spread거래처별매입매출실적표.ActiveSheet.Cells(rowIndex, ni).Text = ds

                    ni = ni + 1
                Loop Until ni > COL_LIST_통합실적표.COUNT - 1
            Next

            dt.Clear()

        Catch ex As Exception

            bResult = False
            resetodbcCmd(cmd, dr)

            Throw New Exception(ex.ToString)

        End Try


        resetodbcCmd(cmd, dr)
        Return bResult

    End Function

    ''' <summary>
    ''' Single-database report grouped by sales person. One grouped SELECT over the current
    ''' database's slips returns sales, purchase and 외상 sums per 담당자, or per 담당자 and customer.
    ''' str고객담당자 "전체" or empty means no 담당자 filter. b담당자별합계 True groups by 담당자 alone and leaves the
    ''' customer cells blank. Cells 0 to COL_COUNT - 1 follow the caller's strFieldArray.
    ''' </summary>
    Public Function loadSpread거래처별매입매출실적표_영업담당자별(ByVal spread거래처별매입매출실적표 As FarPoint.Win.Spread.FpSpread, ByVal strFieldArray() As String, ByVal COL_COUNT As Integer, ByVal str고객담당자 As String, ByVal b담당자별합계 As Boolean)
        Dim adapter As New OdbcDataAdapter
        Dim dt As New DataTable
        Dim rowrec As DataRow
        Dim bResult As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        Try

            ' The literal "전체" is turned into an empty string, which the 담당자 condition below
            ' treats as no filter.
            If str고객담당자 = "전체" Then
                str고객담당자 = ""
            End If

            initResult()

            spread거래처별매입매출실적표.ActiveSheet.RowCount = 0


            Dim strSql_전표, strSql_거래처별매입매출 As String
            Dim strDateS, strDateE As String
            Dim str전표조건, str거래처조건, strFIELD_거래처 As String
            Dim nIndex_col, nIndex_row As Integer
            Dim ds As String
            Dim n잔액 As Double
            Dim strSQL_매입매출 As String

            setodbcCmd(cmd, dr)

            strDateS = DATE_QT & dt시작일자.ToShortDateString & DATE_QT
            strDateE = DATE_QT & dt종료일자.ToShortDateString & DATE_QT

            Dim str거래처조건별코드 As String

            ' This method uses the environment's shared field-info object and table names without
            ' a database prefix, so it queries the connection's own database only and ignores the
            ' site fields.
            With g_작업환경.m_cls거래처마스터_필드정보
                ' str거래처조건별코드 is the master column that holds the sales person. When it is empty,
                ' the credit-limit table's 고객담당자 is used instead, through the B join.
                str거래처조건별코드 = .고객담당자
                strFIELD_거래처 = ""
                strSql_거래처별매입매출 = ""
                str거래처조건 = ""

                If .거래처명 <> "" Then
                    strFIELD_거래처 = strFIELD_거래처 & ", 거래처." & .거래처명 & " as 거래처명"
                    ' ds keeps the master name column for the GROUP BY and for the ORDER BY at the
                    ' end of the statement. It must not be reassigned before that point, even
                    ' though the fill loop reuses it later.
                    ds = .거래처명
                    If Trim(str검색어) <> "" Then
                        If str거래처조건 <> "" Then
                            str거래처조건 = str거래처조건 & " OR "
                        End If
                        str거래처조건 = str거래처조건 & " 거래처." & .거래처명 & " LIKE ?"
                        cmd.Parameters.AddWithValue("@검색어", "%" & Trim(str검색어) & "%")
                    End If

                Else
                    strFIELD_거래처 = strFIELD_거래처 & ", '' as 거래처명"
                    ds = "거래처명"
                End If

                strSql_거래처별매입매출 = strSql_거래처별매입매출 & ", 거래처." & ds

                If .상호 <> "" Then
                    strFIELD_거래처 = strFIELD_거래처 & ", 거래처." & .상호 & " as 상호"
                    strSql_거래처별매입매출 = strSql_거래처별매입매출 & ", 거래처." & .상호
                    If Trim(str검색어) <> "" Then
                        If str거래처조건 <> "" Then
                            str거래처조건 = str거래처조건 & " OR "
                        End If
                        str거래처조건 = str거래처조건 & " 거래처." & .상호 & " LIKE ?"
                        cmd.Parameters.AddWithValue("@검색어", "%" & Trim(str검색어) & "%")
                    End If
                Else
                    strFIELD_거래처 = strFIELD_거래처 & ", '' as 상호"
                    strSql_거래처별매입매출 = strSql_거래처별매입매출 & ", 거래처.상호"
                End If

                str전표조건 = .거래처코드

                If str거래처조건 <> "" Then
                    str거래처조건 = " AND (" & str거래처조건 & ")"
                End If
            End With


            strSQL_매입매출 = ""

            Select Case g_작업환경.DB종류
                Case "MDB"
                Case Else
                    ' Here the 매입 placeholder sits in the Else branch, so the pair appears exactly
                    ' once whatever b매입 holds. b세액미포함금액계산 adds no supply-value sums in this
                    ' method.
                    If b매입 Then
                        strSQL_매입매출 = strSQL_매입매출 & _
                        ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.합계금액 ELSE 0 END) as 매입금액합계" & _
                        ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.부가세 ELSE 0 END) as 매입부가세합계"
                    Else
                        strSQL_매입매출 = strSQL_매입매출 & _
                        ", 0 AS 매입금액합계" & _
                        ", 0 AS 매입부가세합계"
                    End If

                    If b매출 Then
                        strSQL_매입매출 = strSQL_매입매출 & _
                        ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.합계금액 ELSE 0 END) as 매출금액합계" & _
                        ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" & _
                        ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                    End If

                    If bVAT포함매출 Then
                        strSQL_매입매출 = strSQL_매입매출 & _
                        ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' AND 전표.부가세 <> 0 THEN 전표.합계금액 ELSE 0 END) as 매출금액합계" & _
                        ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' AND 전표.부가세 <> 0 THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" & _
                        ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' AND 전표.부가세 <> 0 THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                    End If

                    ' The 매출 placeholders appear only when neither b매출 nor bVAT포함매출 adds real
                    ' sums.
                    If b매출 = 0 And bVAT포함매출 = 0 Then
                        strSQL_매입매출 = strSQL_매입매출 & _
                        ", 0 AS 매출금액합계" & _
                        ", 0 AS 매출부가세합계" & _
                        ", 0 AS 매출원가합계"
                    End If

                    ' Four 외상 sums are always selected: 외상금액 of 매출/AS선출고 slips, 외상금액 of 매입 slips,
                    ' and 합계금액 of 입금 and of 출금 slips whose 계정코드 is '외출' or '외입'. The fill loop
                    ' derives columns 10 to 12 from them.
                    strSQL_매입매출 = strSQL_매입매출 & _
                    ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.외상금액 ELSE 0 END) as 외상매출합계"

                    strSQL_매입매출 = strSQL_매입매출 & _
                    ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.외상금액 ELSE 0 END) as 외상매입합계"

                    strSQL_매입매출 = strSQL_매입매출 & _
                    ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.입금 & "' AND (전표.계정코드='외출' OR 전표.계정코드='외입') THEN 전표.합계금액 ELSE 0 END) as 외상입금합계"

                    strSQL_매입매출 = strSQL_매입매출 & _
                    ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.출금 & "' AND (전표.계정코드='외입' OR 전표.계정코드='외출') THEN 전표.합계금액 ELSE 0 END) as 외상출금합계"

            End Select

            ' The 담당자 column comes from the master column when b거래처별_영업담당 is set and the master
            ' defines one, aliased to 고객담당자 if named differently. It comes from B.고객담당자 when the
            ' master defines none, and from the slip otherwise. The WHERE, GROUP BY and ORDER BY
            ' below repeat this choice and must stay in step.
            strSql_전표 = "SELECT"
            If b거래처별_영업담당 Then
                If str거래처조건별코드 <> "" Then
                    strSql_전표 = strSql_전표 & _
                    " 거래처." & str거래처조건별코드
                    If str거래처조건별코드 <> "고객담당자" Then
                        strSql_전표 = strSql_전표 & _
                        " AS 고객담당자"
                    End If
                Else
                    strSql_전표 = strSql_전표 & _
                    " B.고객담당자"
                End If
            Else
                strSql_전표 = strSql_전표 & _
                " 전표.고객담당자"
            End If
            ' Customer code and names are selected only for per-customer rows. With b담당자별합계 True,
            ' the result has one row per 담당자 and no customer columns.
            If b담당자별합계 = False Then
                strSql_전표 = strSql_전표 & _
                ", 전표.거래처코드 " & strFIELD_거래처
            End If
            strSql_전표 = strSql_전표 & strSQL_매입매출

            strSql_전표 = strSql_전표 & " FROM " & cls전표.TBLNAME_전표 & " 전표"
            strSql_전표 = strSql_전표 & _
            "     LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처 ON 전표.거래처코드=거래처." & str전표조건

            ' The credit-limit table is joined as B only in the case that reads B.고객담당자, so no
            ' other case refers to B.
            If b거래처별_영업담당 Then
                If str거래처조건별코드 = "" Then
                    strSql_전표 = strSql_전표 & _
                    " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " B ON 전표.거래처코드=B.거래처코드"
                End If
            End If

            strSql_전표 = strSql_전표 & " WHERE 전표.거래일자 >=" & strDateS
            strSql_전표 = strSql_전표 & "     AND 전표.거래일자 <=" & strDateE

            ' 입금 and 출금 slips are added whenever any flag is set, since the 외상 receipt sums need
            ' them. With only b매입 set, the filter keeps the 매입, 입금 and 출금 kinds. b세액미포함금액계산 only
            ' adds the 매출 kinds here.
            Dim str계정과목코드 As String
            str계정과목코드 = ""

            If b매입 Then
                str계정과목코드 = str계정과목코드 & "전표.전표종류='" & cls전표종류.매입 & "'"
            End If
            If b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                If str계정과목코드 <> "" Then str계정과목코드 = str계정과목코드 & " OR "
                str계정과목코드 = str계정과목코드 & "전표.전표종류='" & cls전표종류.매출 & "'"
                str계정과목코드 = str계정과목코드 & " OR 전표.전표종류='" & cls전표종류.AS선출고 & "'"
            End If
            If b매입 Or b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                If str계정과목코드 <> "" Then str계정과목코드 = str계정과목코드 & " OR "
                str계정과목코드 = str계정과목코드 & "전표.전표종류='" & cls전표종류.입금 & "'"
                str계정과목코드 = str계정과목코드 & " OR 전표.전표종류='" & cls전표종류.출금 & "'"
            End If
            If str계정과목코드 <> "" Then
                strSql_전표 = strSql_전표 & " AND (" & str계정과목코드 & ")"
            End If

            strSql_전표 = strSql_전표 & str거래처조건

            ' The 담당자 test uses a ? added after the search parameters, matching the order in which
            ' the search condition and this test appear in the statement.
            If str고객담당자 <> "" Then
                strSql_전표 = strSql_전표 & "    AND "
                If b거래처별_영업담당 Then
                    If str거래처조건별코드 <> "" Then
                        strSql_전표 = strSql_전표 & " 거래처." & str거래처조건별코드 & "=?"
                    Else
                        strSql_전표 = strSql_전표 & " B.고객담당자=?"
                    End If
                Else
                    strSql_전표 = strSql_전표 & " 전표.고객담당자=?"
                End If
                cmd.Parameters.AddWithValue("@고객담당자", str고객담당자)
            End If
            strSql_전표 = strSql_전표 & "     AND 전표.폐기여부='N'"

            ' GROUP BY repeats the 담당자 expression and, for per-customer rows, the code and name
            ' columns, as a grouped query requires.
            strSql_전표 = strSql_전표 & _
            " GROUP BY "
            If b거래처별_영업담당 Then
                If str거래처조건별코드 <> "" Then
                    strSql_전표 = strSql_전표 & _
                    " 거래처." & str거래처조건별코드
                Else
                    strSql_전표 = strSql_전표 & _
                    " B.고객담당자"
                End If
            Else
                strSql_전표 = strSql_전표 & " 전표.고객담당자"
            End If
            If b담당자별합계 = False Then
                strSql_전표 = strSql_전표 & ", 전표.거래처코드" & strSql_거래처별매입매출
            End If

            ' Rows sort by 담당자 and then by the master name column held in ds. When the master has
            ' no name column, ds is 거래처명 and the sort uses 거래처.거래처명.
            strSql_전표 = strSql_전표 & _
            " ORDER BY "
            If b거래처별_영업담당 Then
                If str거래처조건별코드 <> "" Then
                    strSql_전표 = strSql_전표 & _
                    " 거래처." & str거래처조건별코드
                Else
                    strSql_전표 = strSql_전표 & _
                    " B.고객담당자"
                End If
            Else
                strSql_전표 = strSql_전표 & " 전표.고객담당자"
            End If
            If b담당자별합계 = False Then
                strSql_전표 = strSql_전표 & ", 거래처." & ds
            End If

            cmd.CommandText = strSql_전표

            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            nIndex_row = 0
            nIndex_col = 0
            Dim rec합계 As Integer = dt.Rows.Count
            spread거래처별매입매출실적표.ActiveSheet.RowCount = rec합계
            ' Totals depend only on b매입 and on b매출 or bVAT포함매출. The 매출이익 after this loop always
            ' subtracts VAT, since this method selects no supply-value sums.
            For nIndex_row = 0 To rec합계 - 1
                rowrec = dt.Rows(nIndex_row)

                If b매입 Then
                    매입금액합계 = 매입금액합계 + CType(checknull(rowrec.Item("매입금액합계"), "D"), Double)
                    매입부가세합계 = 매입부가세합계 + CType(checknull(rowrec.Item("매입부가세합계"), "D"), Double)
                End If


                If b매출 Or bVAT포함매출 Then
                    매출금액합계 = 매출금액합계 + CType(checknull(rowrec.Item("매출금액합계"), "D"), Double)
                    매출부가세합계 = 매출부가세합계 + CType(checknull(rowrec.Item("매출부가세합계"), "D"), Double)

                    매출원가합계 = 매출원가합계 + CType(checknull(rowrec.Item("매출원가합계"), "D"), Double)
                End If

            Next
            매출이익 = 매출금액합계 - 매출부가세합계 - 매출원가합계

            n자료개수 = rec합계
            For nIndex_row = 0 To rec합계 - 1
                rowrec = dt.Rows(nIndex_row)
                ' Columns run from 0 to COL_COUNT - 1, so COL_COUNT must not exceed the length of
                ' strFieldArray.
                For nIndex_col = 0 To COL_COUNT - 1
                    ds = ""


                    Select Case nIndex_col
                        ' Columns 4 and 7 read the numeric sums named in strFieldArray and format
                        ' them with format_internal.
                        Case 4, 7
                            ds = format_internal(CType(checknull(rowrec.Item(strFieldArray(nIndex_col)), "D"), Double))
                        ' Sales share in percent against 매출금액합계; the cell is empty when the total
                        ' is zero or sales are off.
                        Case 5

                            If b매출 Or bVAT포함매출 Then
                                If 매출금액합계 <> 0 Then
                                    ds = CType(checknull(rowrec.Item("매출금액합계"), "D"), Double) * 100 / 매출금액합계
                                Else
                                    ds = ""
                                End If
                            End If
                        ' Column 6 is left empty.
                        Case 6
                        ' Purchase share in percent against 매입금액합계, for example 40 out of 160
                        ' gives 25.
                        Case 8

                            If b매입 Then
                                If 매입금액합계 <> 0 Then
                                    ds = CType(checknull(rowrec.Item("매입금액합계"), "D"), Double) * 100 / 매입금액합계
                                Else
                                    ds = ""
                                End If
                            End If
                        ' Column 9 is left empty.
                        Case 9

                        ' Column 10 is credit sales minus credit purchases, shown red when
                        ' positive and blue when negative; zero leaves the color unchanged. 1,000
                        ' of 외상매출 against 300 of 외상매입 gives 700 in red.
                        Case 10

                            n잔액 = CType(checknull(rowrec.Item("외상매출합계"), "D"), Double) - CType(checknull(rowrec.Item("외상매입합계"), "D"), Double)
                            ds = format_internal(n잔액)
                            If n잔액 > 0 Then spread거래처별매입매출실적표.ActiveSheet.Cells(nIndex_row, nIndex_col).ForeColor = Color.Red
                            If n잔액 < 0 Then spread거래처별매입매출실적표.ActiveSheet.Cells(nIndex_row, nIndex_col).ForeColor = Color.Blue

                        ' Column 11 is 외상 receipts minus 외상 payments: 500 received and 100 paid
                        ' give 400.
                        Case 11

                            n잔액 = CType(checknull(rowrec.Item("외상입금합계"), "D"), Double) - CType(checknull(rowrec.Item("외상출금합계"), "D"), Double)
                            ds = format_internal(n잔액)
                            If n잔액 > 0 Then spread거래처별매입매출실적표.ActiveSheet.Cells(nIndex_row, nIndex_col).ForeColor = Color.Red
                            If n잔액 < 0 Then spread거래처별매입매출실적표.ActiveSheet.Cells(nIndex_row, nIndex_col).ForeColor = Color.Blue


                        ' Column 12 is column 10 minus column 11. With the figures above, 700 −
                        ' 400 = 300, shown in red.
                        Case 12
                            n잔액 = CType(checknull(rowrec.Item("외상매출합계"), "D"), Double) - CType(checknull(rowrec.Item("외상매입합계"), "D"), Double)
                            n잔액 = n잔액 - (CType(checknull(rowrec.Item("외상입금합계"), "D"), Double) - CType(checknull(rowrec.Item("외상출금합계"), "D"), Double))
                            ds = format_internal(n잔액)
                            If n잔액 > 0 Then spread거래처별매입매출실적표.ActiveSheet.Cells(nIndex_row, nIndex_col).ForeColor = Color.Red
                            If n잔액 < 0 Then spread거래처별매입매출실적표.ActiveSheet.Cells(nIndex_row, nIndex_col).ForeColor = Color.Blue

                        ' Column 0 is read in both grouping modes, while Case Else skips its reads
                        ' when b담당자별합계 is True. That way, names of customer columns absent in that
                        ' mode are never looked up.
                        Case 0

                            If strFieldArray(nIndex_col) <> "" Then
                                ds = checknull(rowrec.Item(strFieldArray(nIndex_col)), "S")
                            End If

                        Case Else
                            If strFieldArray(nIndex_col) <> "" AndAlso b담당자별합계 = False Then
                                ds = checknull(rowrec.Item(strFieldArray(nIndex_col)), "S")
                            End If

                    End Select

                    ' The text is set after any color change, so a colored cell always holds its
                    ' own formatted figure.
                    spread거래처별매입매출실적표.ActiveSheet.Cells(nIndex_row, nIndex_col).Text = ds


                Next
            Next

            dt.Clear()

        Catch ex As Exception

            bResult = False
            resetodbcCmd(cmd, dr)

            Throw New Exception(ex.ToString)

        End Try


        resetodbcCmd(cmd, dr)
        Return bResult

    End Function


    ''' <summary>
    ''' Multi-site version of the 영업담당자별 report. Per 사업장 database, it builds a grouped SELECT over
    ''' that site's slips, tagged with the site's code and name through a join on the 사업장정보 table.
    ''' Branches are joined with UNION and sorted by site, 담당자 and, for per-customer rows, customer
    ''' name. Cells follow COL_LIST_통합실적표_영업사원별 and strFieldArray_통합실적표_영업사원별, 14 columns.
    ''' </summary>
    Public Function loadSpread거래처별매입매출실적표_영업담당자별_통합(ByVal spread거래처별매입매출실적표 As FarPoint.Win.Spread.FpSpread, _
                                                            ByVal str고객담당자 As String, ByVal b담당자별합계 As Boolean)
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim adapter As New OdbcDataAdapter
        Dim rowrec As DataRow
        Dim dt As New DataTable
        Dim bResult As Boolean = True

        Dim nIndex_DB As Integer
        Dim strDBname(), strSaupname(), strSabunCode() As String
        Dim ds As String
        Dim strSQL_전표, str전표조건 As String
        Dim strSQL As String
        Dim strSQL_거래처별매입매출 As String
        Dim strDateS, strDateE As String
        Dim str거래처조건별코드, strFIELD_거래처, str거래처조건 As String
        Dim nIndex_col, nIndex_row As Integer
        Dim n잔액 As Double
        Dim strSQL_매입매출 As String
        Dim str기초일자, str기말일자 As String
        ' objFieldArray refers to the class's 영업사원별 field array, which the fill loop indexes with
        ' the enum.
        Dim objFieldArray() As String = strFieldArray_통합실적표_영업사원별

        str기초일자 = getStr기초일자(dt시작일자)
        str기말일자 = getStr기말일자(dt종료일자)
        Dim cls사업장정보 As New cls사업장정보("")

        Dim strDB소유자명 As String = ""

        Try

            If str고객담당자 = "전체" Then
                str고객담당자 = ""
            End If

            initResult()

            spread거래처별매입매출실적표.ActiveSheet.RowCount = 0

            If 조건_사업장코드 <> "" Then
                If Not cls사업장정보.read레코드(조건_사업장코드) Then
                    Exit Try
                End If
                strDB소유자명 = cls사업장정보.DB명
                If cls사업장정보.DB소유자명 <> "" Then
                    strDB소유자명 = strDB소유자명 & "." & cls사업장정보.DB소유자명
                End If
            Else
                strDB소유자명 = g_작업환경.DB명
                If g_작업환경.DB종류 = "MSSQL" Then
                    strDB소유자명 = strDB소유자명 & ".dbo"
                End If
            End If
            strDB소유자명 = strDB소유자명 & "."

            setodbcCmd(cmd, dr)
            ' Unlike the other loads, the site list also reads 사업장코드, kept in strSabunCode for
            ' each branch's site join.
            strSQL = "SELECT 사업장코드, 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
            strSQL = strSQL & " ORDER BY 사업장코드"
            cmd.CommandText = strSQL
            adapter.SelectCommand = cmd
            adapter.Fill(dt)


            If (dt.Rows.Count()) > 0 Then
                ReDim strDBname(dt.Rows.Count - 1)
                ReDim strSaupname(dt.Rows.Count - 1)
                ReDim strSabunCode(dt.Rows.Count - 1)
                For nIndex_DB = 0 To dt.Rows.Count - 1
                    rowrec = dt.Rows(nIndex_DB)
                    If checknull(rowrec.Item("DB소유자명"), "S") <> "" Then
                        strDBname(nIndex_DB) = checknull(rowrec.Item("DB명"), "S") & "." & checknull(rowrec.Item("DB소유자명"), "S")
                    Else
                        strDBname(nIndex_DB) = checknull(rowrec.Item("DB명"), "S")
                    End If
                    strDBname(nIndex_DB) = strDBname(nIndex_DB) & "."
                    strSaupname(nIndex_DB) = checknull(rowrec.Item("사업장명"), "S")
                    strSabunCode(nIndex_DB) = checknull(rowrec.Item("사업장코드"), "S")
                Next
            End If
            dt.Clear()

            nIndex_DB = 0
            Dim nDBname_UB As Integer = -1
            If Not strDBname Is Nothing Then nDBname_UB = UBound(strDBname)

            ' The target site is found as in the other loads; an integrated run without a code
            ' starts from the first site.
            If 조건_사업장코드 <> "" Or Not 조건_b통합집계 Then
                For nIndex_DB = 0 To nDBname_UB
                    If strDBname(nIndex_DB).ToLower = strDB소유자명.ToLower Then
                        Exit For
                    End If
                Next
            End If

            strDateS = DATE_QT & dt시작일자.ToShortDateString & DATE_QT
            strDateE = DATE_QT & dt종료일자.ToShortDateString & DATE_QT

            Dim cls거래처마스터_필드정보 As New cls거래처마스터_필드정보

            strSQL = ""
            Do While nIndex_DB <= nDBname_UB
                strDB소유자명 = strDBname(nIndex_DB)

                If strSQL <> "" Then
                    strSQL = strSQL & ControlChars.NewLine & " UNION " & ControlChars.NewLine
                End If

                ' The master field info is reloaded for each site, so each branch uses that site's
                ' name, 상호 and 담당자 columns.
                cls거래처마스터_필드정보.get사용레코드(strDB소유자명)

                With cls거래처마스터_필드정보
                    str거래처조건별코드 = .고객담당자
                    strFIELD_거래처 = ""
                    strSQL_거래처별매입매출 = ""
                    str거래처조건 = ""

                    If .거래처명 <> "" Then
                        strFIELD_거래처 = strFIELD_거래처 & ", 거래처." & .거래처명 & " as 거래처명"
                        ds = .거래처명
                        If Trim(str검색어) <> "" Then
                            If str거래처조건 <> "" Then
                                str거래처조건 = str거래처조건 & " OR "
                            End If
                            str거래처조건 = str거래처조건 & " 거래처." & .거래처명 & " LIKE ?"
                            ' Search parameters are added per branch, in step with that branch's
                            ' LIKE ? markers.
                            cmd.Parameters.AddWithValue("@검색어", "%" & Trim(str검색어) & "%")
                        End If

                    Else
                        strFIELD_거래처 = strFIELD_거래처 & ", '' as 거래처명"
                        ds = "거래처명"
                    End If

                    strSQL_거래처별매입매출 = strSQL_거래처별매입매출 & ", 거래처." & ds

                    If .상호 <> "" Then
                        strFIELD_거래처 = strFIELD_거래처 & ", 거래처." & .상호 & " as 상호"
                        strSQL_거래처별매입매출 = strSQL_거래처별매입매출 & ", 거래처." & .상호
                        If Trim(str검색어) <> "" Then
                            If str거래처조건 <> "" Then
                                str거래처조건 = str거래처조건 & " OR "
                            End If
                            str거래처조건 = str거래처조건 & " 거래처." & .상호 & " LIKE ?"
                            cmd.Parameters.AddWithValue("@검색어", "%" & Trim(str검색어) & "%")
                        End If
                    Else
                        strFIELD_거래처 = strFIELD_거래처 & ", '' as 상호"
                        strSQL_거래처별매입매출 = strSQL_거래처별매입매출 & ", 거래처.상호"
                    End If

                    str전표조건 = .거래처코드

                    If str거래처조건 <> "" Then
                        str거래처조건 = " AND (" & str거래처조건 & ")"
                    End If
                End With


                strSQL_매입매출 = ""

                Select Case g_작업환경.DB종류
                    Case "MDB"
                    Case Else
                        ' As in the single-database method, the 매입 pair appears exactly once via
                        ' the Else placeholder, and the four 외상 sums are always selected.
                        If b매입 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.합계금액 ELSE 0 END) as 매입금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.부가세 ELSE 0 END) as 매입부가세합계"
                        Else
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ", 0 AS 매입금액합계" & _
                            ", 0 AS 매입부가세합계"
                        End If

                        If b매출 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.합계금액 ELSE 0 END) as 매출금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                        End If

                        If bVAT포함매출 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' AND 전표.부가세 <> 0 THEN 전표.합계금액 ELSE 0 END) as 매출금액합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' AND 전표.부가세 <> 0 THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" & _
                            ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' AND 전표.부가세 <> 0 THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                        End If

                        If b매출 = 0 And bVAT포함매출 = 0 Then
                            strSQL_매입매출 = strSQL_매입매출 & _
                            ", 0 AS 매출금액합계" & _
                            ", 0 AS 매출부가세합계" & _
                            ", 0 AS 매출원가합계"
                        End If

                        strSQL_매입매출 = strSQL_매입매출 & _
                        ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 & "' OR 전표.전표종류='" & cls전표종류.AS선출고 & "' THEN 전표.외상금액 ELSE 0 END) as 외상매출합계"

                        strSQL_매입매출 = strSQL_매입매출 & _
                        ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 & "' THEN 전표.외상금액 ELSE 0 END) as 외상매입합계"

                        strSQL_매입매출 = strSQL_매입매출 & _
                        ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.입금 & "' AND (전표.계정코드='외출' OR 전표.계정코드='외입') THEN 전표.합계금액 ELSE 0 END) as 외상입금합계"

                        strSQL_매입매출 = strSQL_매입매출 & _
                        ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.출금 & "' AND (전표.계정코드='외입' OR 전표.계정코드='외출') THEN 전표.합계금액 ELSE 0 END) as 외상출금합계"

                End Select


                ' The branch select list starts with the site code and name, then the 담당자 column
                ' chosen by the same three-way rule as the single-database method.
                strSQL = strSQL & _
                "SELECT"
                strSQL = strSQL & _
                " 사업장.사업장코드, 사업장.사업장명"
                strSQL = strSQL & _
                ","

                If b거래처별_영업담당 Then
                    If str거래처조건별코드 <> "" Then
                        strSQL = strSQL & _
                        " 거래처." & str거래처조건별코드
                        If str거래처조건별코드 <> "고객담당자" Then
                            strSQL = strSQL & _
                            " AS 고객담당자"
                        End If
                    Else
                        strSQL = strSQL & _
                        " B.고객담당자"
                    End If
                Else
                    strSQL = strSQL & _
                    " 전표.고객담당자"
                End If
                If b담당자별합계 = False Then
                    strSQL = strSQL & _
                    ", 전표.거래처코드 " & strFIELD_거래처
                End If
                strSQL = strSQL & strSQL_매입매출

                ' The slip and credit-limit tables are prefixed with the site's database; the
                ' master's name comes from this site's field info.
                strSQL_전표 = " FROM " & strDB소유자명 & cls전표.TBLNAME_전표 & " 전표"

                strSQL_전표 = strSQL_전표 & _
                "     LEFT JOIN " & cls거래처마스터_필드정보.str테이블명 & " 거래처 ON 전표.거래처코드=거래처." & str전표조건

                If b거래처별_영업담당 Then
                    If str거래처조건별코드 = "" Then
                        strSQL_전표 = strSQL_전표 & _
                        " LEFT JOIN " & strDB소유자명 & cls거래처여신한도.TBLNAME_거래처여신한도 & " B ON 전표.거래처코드=B.거래처코드"
                    End If
                End If

                ' This join on a constant 사업장코드 attaches the branch's own site code and name to
                ' every slip row. The 사업장정보 table carries no prefix. If no 사업장 row has that code,
                ' the site columns are NULL.
                strSQL_전표 = strSQL_전표 & _
                "    LEFT JOIN " & cls사업장정보.TBLNAME_사업장정보 & " 사업장 ON 사업장.사업장코드='" & strSabunCode(nIndex_DB) & "'"

                strSQL_전표 = strSQL_전표 & " WHERE 전표.거래일자 >=" & strDateS
                strSQL_전표 = strSQL_전표 & "     AND 전표.거래일자 <=" & strDateE

                ' The kind filter is rebuilt per branch with the same rules: 입금 and 출금 are added
                ' whenever any flag is set.
                Dim str계정과목코드 As String = ""

                If b매입 Then
                    str계정과목코드 = str계정과목코드 & "전표.전표종류='" & cls전표종류.매입 & "'"
                End If
                If b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                    If str계정과목코드 <> "" Then str계정과목코드 = str계정과목코드 & " OR "
                    str계정과목코드 = str계정과목코드 & "전표.전표종류='" & cls전표종류.매출 & "'"
                    str계정과목코드 = str계정과목코드 & " OR 전표.전표종류='" & cls전표종류.AS선출고 & "'"
                End If
                If b매입 Or b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                    If str계정과목코드 <> "" Then str계정과목코드 = str계정과목코드 & " OR "
                    str계정과목코드 = str계정과목코드 & "전표.전표종류='" & cls전표종류.입금 & "'"
                    str계정과목코드 = str계정과목코드 & " OR 전표.전표종류='" & cls전표종류.출금 & "'"
                End If
                If str계정과목코드 <> "" Then
                    strSQL_전표 = strSQL_전표 & " AND (" & str계정과목코드 & ")"
                End If


                strSQL_전표 = strSQL_전표 & str거래처조건

                ' Each branch appends its own 담당자 ? and parameter after its search parameters. An
                ' integrated run with a 담당자 filter therefore binds one value per site, in branch
                ' order.
                If str고객담당자 <> "" Then
                    strSQL_전표 = strSQL_전표 & "    AND "
                    If b거래처별_영업담당 Then
                        If str거래처조건별코드 <> "" Then
                            strSQL_전표 = strSQL_전표 & " 거래처." & str거래처조건별코드 & "=?"
                        Else
                            strSQL_전표 = strSQL_전표 & " B.고객담당자=?"
                        End If
                    Else
                        strSQL_전표 = strSQL_전표 & " 전표.고객담당자=?"
                    End If
                    cmd.Parameters.AddWithValue("@고객담당자", str고객담당자)
                End If
                strSQL_전표 = strSQL_전표 & "     AND 전표.폐기여부='N'"

                ' GROUP BY starts with the site code and name so branches stay separate, followed
                ' by the 담당자 expression and, per customer, the code and name columns.
                strSQL_전표 = strSQL_전표 & _
                " GROUP BY "
                strSQL_전표 = strSQL_전표 & " 사업장.사업장코드, 사업장.사업장명"
                strSQL_전표 = strSQL_전표 & ","
                If b거래처별_영업담당 Then
                    If str거래처조건별코드 <> "" Then
                        strSQL_전표 = strSQL_전표 & _
                        " 거래처." & str거래처조건별코드
                    Else
                        strSQL_전표 = strSQL_전표 & _
                        " B.고객담당자"
                    End If
                Else
                    strSQL_전표 = strSQL_전표 & " 전표.고객담당자"
                End If
                If b담당자별합계 = False Then
                    strSQL_전표 = strSQL_전표 & ", 전표.거래처코드" & strSQL_거래처별매입매출
                End If

                ' strSQL_전표 holds this branch's FROM, WHERE and GROUP BY and is appended right
                ' after its select list.
                strSQL = strSQL & strSQL_전표

                nIndex_DB = nIndex_DB + 1
                If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Then
                    Exit Do
                End If

            Loop

            ' The outer select sorts by 사업장코드, 고객담당자 and, per customer, 거래처명. The 고객담당자 name
            ' exists in every branch thanks to the alias added when the master column is named
            ' differently.
            strSQL = "select * from (" & strSQL & ") as a"

            If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Or (조건_b통합집계 And 조건_사업장코드 = "") Then
                strSQL = strSQL & " ORDER BY "
                strSQL = strSQL & " a.사업장코드"
                strSQL = strSQL & ", a.고객담당자"
                If b담당자별합계 = False Then
                    strSQL = strSQL & ", a.거래처명"
                End If
            End If

            cmd.CommandText = strSQL

            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            nIndex_row = 0
            nIndex_col = 0
            Dim rec합계 As Integer = dt.Rows.Count
            spread거래처별매입매출실적표.ActiveSheet.RowCount = rec합계
            ' Totals sum across every site and 담당자 row, so ratios are shares of the combined
            ' total.
            For nIndex_row = 0 To rec합계 - 1
                rowrec = dt.Rows(nIndex_row)

                If b매입 Then
                    매입금액합계 = 매입금액합계 + CType(checknull(rowrec.Item("매입금액합계"), "D"), Double)
                    매입부가세합계 = 매입부가세합계 + CType(checknull(rowrec.Item("매입부가세합계"), "D"), Double)
                End If


                If b매출 Or bVAT포함매출 Then
                    매출금액합계 = 매출금액합계 + CType(checknull(rowrec.Item("매출금액합계"), "D"), Double)
                    매출부가세합계 = 매출부가세합계 + CType(checknull(rowrec.Item("매출부가세합계"), "D"), Double)

                    매출원가합계 = 매출원가합계 + CType(checknull(rowrec.Item("매출원가합계"), "D"), Double)
                End If

            Next
            매출이익 = 매출금액합계 - 매출부가세합계 - 매출원가합계

            n자료개수 = rec합계
            For nIndex_row = 0 To rec합계 - 1
                rowrec = dt.Rows(nIndex_row)
                ' The loop covers all 14 enum positions, with the enum value doubling as the sheet
                ' column and the array index.
                For nIndex_col = 0 To COL_LIST_통합실적표_영업사원별.COUNT - 1
                    ds = ""
                    Select Case nIndex_col
                        ' The 매출금액 and 매입금액 positions read 매출금액합계 and 매입금액합계 and format them.
                        Case COL_LIST_통합실적표_영업사원별.매출금액, COL_LIST_통합실적표_영업사원별.매입금액
                            ds = format_internal(CType(checknull(rowrec.Item(objFieldArray(nIndex_col)), "D"), Double))
                        Case COL_LIST_통합실적표_영업사원별.매출비율

                            If b매출 Or bVAT포함매출 Then
                                If 매출금액합계 <> 0 Then
                                    ds = CType(checknull(rowrec.Item("매출금액합계"), "D"), Double) * 100 / 매출금액합계
                                Else
                                    ds = ""
                                End If
                            End If
                        ' The rank columns are left empty.
                        Case COL_LIST_통합실적표_영업사원별.매출순위
                        Case COL_LIST_통합실적표_영업사원별.매입비율

                            If b매입 Then
                                If 매입금액합계 <> 0 Then
                                    ds = CType(checknull(rowrec.Item("매입금액합계"), "D"), Double) * 100 / 매입금액합계
                                Else
                                    ds = ""
                                End If
                            End If
                        Case COL_LIST_통합실적표_영업사원별.매입순위

                        ' 외상발생금액 is credit sales minus credit purchases, red when positive and
                        ' blue when negative.
                        Case COL_LIST_통합실적표_영업사원별.외상발생금액

                            n잔액 = CType(checknull(rowrec.Item("외상매출합계"), "D"), Double) - CType(checknull(rowrec.Item("외상매입합계"), "D"), Double)
                            ds = format_internal(n잔액)
                            If n잔액 > 0 Then spread거래처별매입매출실적표.ActiveSheet.Cells(nIndex_row, nIndex_col).ForeColor = Color.Red
                            If n잔액 < 0 Then spread거래처별매입매출실적표.ActiveSheet.Cells(nIndex_row, nIndex_col).ForeColor = Color.Blue

                        ' 외상수금액 is 외상 receipts minus 외상 payments, colored the same way.
                        Case COL_LIST_통합실적표_영업사원별.외상수금액

                            n잔액 = CType(checknull(rowrec.Item("외상입금합계"), "D"), Double) - CType(checknull(rowrec.Item("외상출금합계"), "D"), Double)
                            ds = format_internal(n잔액)
                            If n잔액 > 0 Then spread거래처별매입매출실적표.ActiveSheet.Cells(nIndex_row, nIndex_col).ForeColor = Color.Red
                            If n잔액 < 0 Then spread거래처별매입매출실적표.ActiveSheet.Cells(nIndex_row, nIndex_col).ForeColor = Color.Blue


                        ' 외상증감액 is 외상발생금액 minus 외상수금액. For example, 1,200 − 400 = 800 is shown in
                        ' red.
                        Case COL_LIST_통합실적표_영업사원별.외상증감액
                            n잔액 = CType(checknull(rowrec.Item("외상매출합계"), "D"), Double) - CType(checknull(rowrec.Item("외상매입합계"), "D"), Double)
                            n잔액 = n잔액 - (CType(checknull(rowrec.Item("외상입금합계"), "D"), Double) - CType(checknull(rowrec.Item("외상출금합계"), "D"), Double))
                            ds = format_internal(n잔액)
                            If n잔액 > 0 Then spread거래처별매입매출실적표.ActiveSheet.Cells(nIndex_row, nIndex_col).ForeColor = Color.Red
                            If n잔액 < 0 Then spread거래처별매입매출실적표.ActiveSheet.Cells(nIndex_row, nIndex_col).ForeColor = Color.Blue

                        ' 고객담당자 is read in both grouping modes, because every branch selects it.
                        Case COL_LIST_통합실적표_영업사원별.고객담당자

                            If objFieldArray(nIndex_col) <> "" Then
                                ds = checknull(rowrec.Item(objFieldArray(nIndex_col)), "S")
                            End If

                        ' Case Else covers 사업장, 거래처코드, 거래처명 and 상호. With b담당자별합계 True all four
                        ' stay blank, including the site name even though it is selected.
                        Case Else
                            If objFieldArray(nIndex_col) <> "" AndAlso b담당자별합계 = False Then
                                ds = checknull(rowrec.Item(objFieldArray(nIndex_col)), "S")
                            End If

                    End Select

                    spread거래처별매입매출실적표.ActiveSheet.Cells(nIndex_row, nIndex_col).Text = ds

                Next

            Next

            dt.Clear()

        Catch ex As Exception

            ' The error path resets the command and rethrows the original text as a new Exception.
            bResult = False
            resetodbcCmd(cmd, dr)

            Throw New Exception(ex.ToString)

        End Try


        resetodbcCmd(cmd, dr)
        Return bResult

    End Function

End Class
