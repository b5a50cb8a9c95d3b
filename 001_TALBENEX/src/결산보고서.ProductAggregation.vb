' Sums settlement-period goods totals into the class's running total objects: purchases, sales,
' advance shipments, transfers between sites, cost of sales and margin. The single method first
' resets the totals and works out a base table prefix. It then loads every site's database prefix
' and either runs one pass against the matching site, or, in integrated mode with no site code,
' one pass per site in site-code order. Each pass runs two aggregate queries through the shared
' ODBC command and reader and adds the results onto the totals, so a pass only ever grows them.
' The caller reads the totals afterwards.
Partial Module 결산보고서

#Region "Class: cls결산상품계"
Partial Public Class cls결산상품계

    ''' <summary>
    ''' Date bounds are inclusive at both ends. Returns True on normal completion, including when
    ''' the site lookup fails and every total stays reset. On any exception it releases the command
    ''' and rethrows, so callers see failures as exceptions, not as False.
    ''' </summary>
    Public Function get상품집계금액(ByVal scrid As String, ByVal dt시작일자 As Date, ByVal dt종료일자 As Date) As Boolean
        Dim cmd As Odbc.OdbcCommand
        Dim Reader As Odbc.OdbcDataReader

        Dim SQL As String
        Dim Field As String
        ' The adapter is used once, to fill the site list; the aggregate queries run through cmd
        ' and Reader directly.
        With New System.Data.Odbc.OdbcDataAdapter
            Dim DS As New DataTable
            Dim DR As DataRow
            get상품집계금액 = True
            Dim i As Integer
            Dim 사업장정보 As New cls사업장정보("")
            Dim DB명_기준 As String = ""
            ' Column 0 holds each site's table prefix ("DB.owner." or "DB."), and column 1 holds
            ' the site name.
            Dim arrDB(,) As String
            ' VAT multiplier, e.g. a rate of 10 gives (10 + 100) / 100 = 1.1; it is concatenated
            ' into the SQL text as a literal.
            Dim 부가세율 As Double = (g_작업환경.d부가세율 + 100) / 100

            Try
                ' Must come first, because every pass below adds to the totals with +=; without it
                ' a second call would pile onto the previous result.
                Call ResetAll()

                ' The base prefix is the chosen site's DB and owner, or, with no site code, the
                ' current work DB plus ".dbo" on MSSQL, e.g. "Shop.dbo.". It is only used to find
                ' the starting index in arrDB.
                If 조건_사업장코드 <> "" Then
                    If 사업장정보.read레코드(조건_사업장코드) = False Then
                        ' An unknown site code leaves through Exit Try, returning True with all
                        ' totals at zero.
                        Exit Try
                    End If
                    DB명_기준 = 사업장정보.DB명
                    If 사업장정보.DB소유자명 <> "" Then
                        DB명_기준 &= "." & 사업장정보.DB소유자명
                    End If
                Else
                    DB명_기준 = g_작업환경.DB명
                    If g_작업환경.DB종류 = "MSSQL" Then
                        DB명_기준 &= ".dbo"
                    End If
                End If
                ' The trailing dot lets table names be appended directly and makes the prefix
                ' comparable with arrDB entries, which are built the same way.
                DB명_기준 &= "."

                ' Prepares the shared cmd and Reader for all later queries; resetodbcCmd releases
                ' them on both the error and the normal path.
                Call DatabaseManager.setodbcCmd(cmd, Reader)

                ' Ordering by site code sets the order in which databases are summed in integrated
                ' mode.
                SQL = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
                SQL &= " ORDER BY 사업장코드"
                cmd.CommandText = SQL
                .SelectCommand = cmd
                .Fill(DS)

                If DS.Rows.Count > 0 Then
                    ' Sized from the row count. If the table is empty, arrDB stays Nothing, UB
                    ' stays -1 and the loop below runs no pass.
                    ReDim arrDB(DS.Rows.Count - 1, 1)
                    For i = 0 To DS.Rows.Count - 1
                        DR = DS.Rows(i)
                        If cls공통.checknull(DR.Item("DB소유자명"), "S") <> "" Then
                            arrDB(i, 0) = cls공통.checknull(DR.Item("DB명"), "S") & "." & cls공통.checknull(DR.Item("DB소유자명"), "S")
                        Else
                            arrDB(i, 0) = cls공통.checknull(DR.Item("DB명"), "S")
                        End If
                        arrDB(i, 0) &= "."

                        arrDB(i, 1) = cls공통.checknull(DR.Item("사업장명"), "S")
                    Next
                End If
                DS.Clear()
                ' Index 0 is the start for integrated mode; the search below overwrites i in every
                ' other case.
                i = 0
                Dim UB As Integer = -1
                If Not arrDB Is Nothing Then
                    UB = UBound(arrDB)
                End If
                ' For a single site (explicit code, or non-integrated mode), finds the arrDB row
                ' whose prefix equals the base prefix, ignoring case. If none matches, the For
                ' ends with i = UB + 1 and the While exits at once, leaving the totals at zero.
                If 조건_사업장코드 <> "" Or 조건_b통합집계 <> True Then
                    For i = 0 To UB
                        If arrDB(i, 0).ToLower = DB명_기준.ToLower Then
                            Exit For
                        End If
                    Next
                End If

                ' One pass per database; the exit test at the bottom decides whether another pass
                ' follows.
                While (1)
                    If i > UB Then
                        Exit While
                    End If
                    ' The queries use the prefix text from the site table, not the computed base
                    ' prefix.
                    DB명_기준 = arrDB(i, 0)


                    Field = ""
                    ' A field list is built only for non-MDB database kinds.
                    Select Case g_작업환경.DB종류
                        Case "MDB"
                        Case Else
                            ' Each SUM(CASE …) routes one slip type into its own column, so one
                            ' scan of the slip table yields all the totals as a single row.
                            Field = " SUM(CASE WHEN A.전표종류='" & cls전표종류.매입 & "' THEN A.합계금액 ELSE 0 END) AS 매입합계"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매입 & "' AND A.합계금액 < 0 THEN A.합계금액 ELSE 0 END) AS 매입환출합계"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매입 & "' THEN A.공급가액 ELSE 0 END) AS 매입공급가액"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매입 & "' THEN A.부가세 ELSE 0 END) AS 매입부가세액"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매입 & "' THEN A.외상금액 ELSE 0 END) AS 매입외상"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매입 & "' THEN A.현금금액 ELSE 0 END) AS 매입현금"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매입 & "' THEN A.은행금액 ELSE 0 END) AS 매입은행"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매입 & "' THEN A.카드금액 ELSE 0 END) AS 매입카드"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매입 & "' THEN A.어음금액 ELSE 0 END) AS 매입어음"

                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.합계금액 ELSE 0 END) AS 매출합계"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' AND A.합계금액 < 0 THEN A.합계금액 ELSE 0 END) AS 매출환입합계"
                            ' When the customer master has a business-number field configured,
                            ' sales are split by customer B's business number; otherwise 사업자매출합계
                            ' takes all sales and no 소비자매출합계 column is produced.
                            With g_작업환경.m_cls거래처마스터_필드정보
                                If .사업자번호 <> "" Then
                                    Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' AND B." & .사업자번호 & " <> '' THEN A.합계금액 ELSE 0 END) AS 사업자매출합계"
                                    Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' AND (B." & .사업자번호 & " = '' OR B." & .사업자번호 & " IS NULL) THEN A.합계금액 ELSE 0 END) AS 소비자매출합계"
                                Else
                                    Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.합계금액 ELSE 0 END) AS 사업자매출합계"
                                End If
                            End With
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.공급가액 ELSE 0 END) AS 매출공급가액"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.부가세 ELSE 0 END) AS 매출부가세액"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.외상금액 ELSE 0 END) AS 매출외상"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.현금금액 ELSE 0 END) AS 매출현금"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.은행금액 ELSE 0 END) AS 매출은행"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.카드금액 ELSE 0 END) AS 매출카드"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.어음금액 ELSE 0 END) AS 매출어음"

                            ' The sales columns above already include AS advance shipments, so
                            ' AS선출고계 is a part of 상품매출계, not an amount added to it.
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.합계금액 ELSE 0 END) AS AS선출고합계"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.공급가액 ELSE 0 END) AS AS선출고공급가액"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.부가세 ELSE 0 END) AS AS선출고부가세액"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.외상금액 ELSE 0 END) AS AS선출고외상"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.현금금액 ELSE 0 END) AS AS선출고현금"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.은행금액 ELSE 0 END) AS AS선출고은행"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.카드금액 ELSE 0 END) AS AS선출고카드"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.어음금액 ELSE 0 END) AS AS선출고어음"

                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "'"
                            ' Card fee = card amount × rate / 100, e.g. 110,000 × 2.5 / 100 =
                            ' 2,750. The tax-free variant divides by the VAT multiplier when the slip
                            ' has VAT, e.g. 2,750 / 1.1 = 2,500 at a 10% rate.
                            Field &= "     OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN A.카드금액*A.카드수수료율/100 ELSE 0 END) AS 매출카드수수료"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "'"
                            Field &= "     OR A.전표종류='" & cls전표종류.AS선출고 & "' THEN (CASE WHEN A.부가세 <> 0 THEN A.카드금액*A.카드수수료율/100/" & 부가세율 & " ELSE A.카드금액*A.카드수수료율/100 END)  ELSE 0 END) AS 매출카드수수료세액미포함"

                            ' Transfers in and out between sites carry only total, supply value
                            ' and VAT.
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.사업장입고 & "' THEN A.합계금액 ELSE 0 END) AS 사업장입고합계"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.사업장입고 & "' THEN A.공급가액 ELSE 0 END) AS 사업장입고공급가액"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.사업장입고 & "' THEN A.부가세 ELSE 0 END) AS 사업장입고부가세액"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.사업장출고 & "' THEN A.합계금액 ELSE 0 END) AS 사업장출고합계"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.사업장출고 & "' THEN A.공급가액 ELSE 0 END) AS 사업장출고공급가액"
                            Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.사업장출고 & "' THEN A.부가세 ELSE 0 END) AS 사업장출고부가세액"
                    End Select

                    SQL = "SELECT " & Field
                    ' The slip table comes from this pass's database, but the customer master B
                    ' has no prefix, so it is read from the connection's default database.
                    SQL &= " FROM " & DB명_기준 & cls전표.TBLNAME_전표 & " A"
                    With g_작업환경.m_cls거래처마스터_필드정보
                        SQL &= " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " B"
                        SQL &= " ON A.거래처코드=B." & .거래처코드
                    End With
                    ' Dates go in as ToShortDateString wrapped in DATE_QT, so the literal follows
                    ' the current culture's short date format. Only slips with 폐기여부 'N' count.
                    SQL &= " WHERE A.거래일자 >=" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                    SQL &= " AND A.거래일자 <= " & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
                    SQL &= " AND A.폐기여부='N'"
                    cmd.CommandText = SQL
                    Reader = cmd.ExecuteReader
                    ' checknull with "D" turns NULL sums (no matching slips) into zero before they
                    ' are added.
                    If Reader.HasRows Then
                        Reader.Read()
                        With 상품매입계
                            ' Added, not assigned, so integrated mode ends with the sum across all
                            ' site databases.
                            .합계금액 += CDbl(cls공통.checknull(Reader.Item("매입합계"), "D"))
                            .공급가 += CDbl(cls공통.checknull(Reader.Item("매입공급가액"), "D"))
                            .부가세 += CDbl(cls공통.checknull(Reader.Item("매입부가세액"), "D"))
                            .외상 += CDbl(cls공통.checknull(Reader.Item("매입외상"), "D"))
                            .현금 += CDbl(cls공통.checknull(Reader.Item("매입현금"), "D"))
                            .은행 += CDbl(cls공통.checknull(Reader.Item("매입은행"), "D"))
                            .카드 += CDbl(cls공통.checknull(Reader.Item("매입카드"), "D"))
                            .어음 += CDbl(cls공통.checknull(Reader.Item("매입어음"), "D"))
                        End With

                        With 상품매출계
                            .합계금액 += CDbl(cls공통.checknull(Reader.Item("매출합계"), "D"))
                            .공급가 += CDbl(cls공통.checknull(Reader.Item("매출공급가액"), "D"))
                            .부가세 += CDbl(cls공통.checknull(Reader.Item("매출부가세액"), "D"))
                            .외상 += CDbl(cls공통.checknull(Reader.Item("매출외상"), "D"))
                            .현금 += CDbl(cls공통.checknull(Reader.Item("매출현금"), "D"))
                            .은행 += CDbl(cls공통.checknull(Reader.Item("매출은행"), "D"))
                            .카드 += CDbl(cls공통.checknull(Reader.Item("매출카드"), "D"))
                            .어음 += CDbl(cls공통.checknull(Reader.Item("매출어음"), "D"))
                            .카드수수료 += CDbl(cls공통.checknull(Reader.Item("매출카드수수료"), "D"))
                            .카드수수료세액미포함 += CDbl(cls공통.checknull(Reader.Item("매출카드수수료세액미포함"), "D"))
                        End With

                        With AS선출고계
                            .합계금액 += CDbl(cls공통.checknull(Reader.Item("AS선출고합계"), "D"))
                            .공급가 += CDbl(cls공통.checknull(Reader.Item("AS선출고공급가액"), "D"))
                            .부가세 += CDbl(cls공통.checknull(Reader.Item("AS선출고부가세액"), "D"))
                            .외상 += CDbl(cls공통.checknull(Reader.Item("AS선출고외상"), "D"))
                            .현금 += CDbl(cls공통.checknull(Reader.Item("AS선출고현금"), "D"))
                            .은행 += CDbl(cls공통.checknull(Reader.Item("AS선출고은행"), "D"))
                            .카드 += CDbl(cls공통.checknull(Reader.Item("AS선출고카드"), "D"))
                            .어음 += CDbl(cls공통.checknull(Reader.Item("AS선출고어음"), "D"))
                        End With

                        With 사업장입고계
                            .합계금액 += CDbl(cls공통.checknull(Reader.Item("사업장입고합계"), "D"))
                            .공급가 += CDbl(cls공통.checknull(Reader.Item("사업장입고공급가액"), "D"))
                            .부가세 += CDbl(cls공통.checknull(Reader.Item("사업장입고부가세액"), "D"))
                        End With

                        With 사업장출고계
                            .합계금액 += CDbl(cls공통.checknull(Reader.Item("사업장출고합계"), "D"))
                            .공급가 += CDbl(cls공통.checknull(Reader.Item("사업장출고공급가액"), "D"))
                            .부가세 += CDbl(cls공통.checknull(Reader.Item("사업장출고부가세액"), "D"))
                        End With
                    End If
                    ' The reader must be closed before cmd runs the cost query.
                    Reader.Close()
                    '매출원가
                    Field = ""
                    Select Case g_작업환경.DB종류
                        Case "MDB"
                        Case Else
                            ' Cost of sales is quantity × 이전단가 over sales and AS rows. With this
                            ' flag every such row counts; without it only rows with nonzero 공급가
                            ' count, so zero-price lines add no cost.
                            If g_작업환경.b매출손익계산여부_매출단가0 Then
                                ' If purchase prices include VAT, the raw sum is the VAT-inclusive
                                ' cost and the net cost divides by the multiplier: 3 × 11,000 =
                                ' 33,000, and 33,000 / 1.1 = 30,000. Otherwise the raw sum is net
                                ' and the inclusive cost is 30,000 × 1.1 = 33,000.
                                If g_작업환경.b부가세포함매입단가 Then
                                    Field &= "  SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "'"
                                    Field &= "     THEN A.수량*A.이전단가 ELSE 0 END) AS 매출원가세액포함"
                                    Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "'"
                                    Field &= "     THEN A.수량*A.이전단가 ELSE 0 END) / " & 부가세율 & " AS 매출원가"
                                Else
                                    Field &= "  SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "'"
                                    Field &= "     THEN A.수량*A.이전단가 ELSE 0 END) * " & 부가세율 & " AS 매출원가세액포함"
                                    Field &= ", SUM(CASE WHEN A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "'"
                                    Field &= "     THEN A.수량*A.이전단가 ELSE 0 END) AS 매출원가"
                                End If

                            Else
                                If g_작업환경.b부가세포함매입단가 Then
                                    Field &= "  SUM(CASE WHEN (A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "') AND A.공급가 <> 0"
                                    Field &= "     THEN A.수량*A.이전단가 ELSE 0 END) AS 매출원가세액포함"
                                    Field &= ", SUM(CASE WHEN (A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "') AND A.공급가 <> 0"
                                    Field &= "     THEN A.수량*A.이전단가 ELSE 0 END) / " & 부가세율 & "  AS 매출원가"
                                Else
                                    Field &= "  SUM(CASE WHEN (A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "') AND A.공급가 <> 0"
                                    Field &= "     THEN A.수량*A.이전단가 ELSE 0 END) * " & 부가세율 & "  AS 매출원가세액포함"
                                    Field &= ", SUM(CASE WHEN (A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "') AND A.공급가 <> 0"
                                    Field &= "     THEN A.수량*A.이전단가 ELSE 0 END) AS 매출원가"
                                End If
                            End If
                    End Select
                    SQL = "SELECT " & Field
                    ' Reads ledger rows with 자료종류 '0', left-joined to the dated purchase-price
                    ' table on date, slip number and product code; the selected fields use only
                    ' A's columns.
                    SQL &= " FROM " & DB명_기준 & cls매입매출장.TBLNAME_매입매출장 & " A"
                    SQL &= " LEFT JOIN " & DB명_기준 & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " B"
                    SQL &= "    ON A.거래일자=B.거래일자 AND A.전표번호=B.전표번호 AND A.상품코드=B.상품코드"
                    SQL &= " WHERE "
                    SQL &= "     A.자료종류='0'"
                    SQL &= " AND A.거래일자 >=" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT
                    SQL &= " AND A.거래일자 <= " & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT
                    SQL &= " AND (A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "')"
                    SQL &= " AND A.폐기여부='N'"

                    cmd.CommandText = SQL
                    Reader = cmd.ExecuteReader
                    If Reader.HasRows Then
                        Reader.Read()
                        With 상품매출원가
                            .매출원가세액포함 += CDbl(cls공통.checknull(Reader.Item("매출원가세액포함"), "D"))
                            .매출원가 += CDbl(cls공통.checknull(Reader.Item("매출원가"), "D"))
                            ' Profit is assigned, not added, and is recomputed each pass from the
                            ' cumulative sales and cost, so after the last pass it covers all
                            ' databases, e.g. 55,000 − 33,000 = 22,000 including VAT.
                            .매출이익세액포함 = 상품매출계.합계금액 - .매출원가세액포함
                            .매출이익 = 상품매출계.공급가 - .매출원가
                        End With
                    End If
                    Reader.Close()

                    ' Moves to the next site. Only integrated mode with no site code continues;
                    ' every other case stops after one pass.
                    i += 1
                    If 조건_b통합집계 And 조건_사업장코드 = "" Then
                    Else
                        Exit While
                    End If
                End While
            Catch ex As Exception
                ' The False is never seen by the caller, because the exception is rethrown;
                ' ex.ToString carries the original message and stack trace into the new one.
                get상품집계금액 = False
                Call DatabaseManager.resetodbcCmd(cmd, Reader)

                Throw New Exception(ex.ToString)
            End Try
            ' Releases the command and reader on the normal path.
            Call DatabaseManager.resetodbcCmd(cmd, Reader)

            ' Leaves with the True set at the start.
            Exit Function
        End With

    End Function
End Class
#End Region

End Module
