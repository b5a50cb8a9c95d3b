' Computes a period's performance figures for settlement reports: income-statement totals from
' daily account summaries, and cash, credit and card in/out totals from slips. get결산실적 resets
' every figure, can first rerun cost-of-sales recalculation and daily closing, then fills the
' profit totals and the payment totals in that order, stopping with False at the first step that
' fails. Each query step resolves the database of the chosen business site or of the working
' environment. It then reads just that database or, when integrated totals are asked for without a
' site code, walks every site database and adds the results together. The two condition fields
' must be set before the call, since they decide both the recalculation scope and which databases
' are read.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Data.Odbc


Partial Module 결산보고서

    ''' <summary>
    ''' Holds one period's results as public Double fields that callers read after get결산실적 returns
    ''' True; each call starts from zero, so figures never carry over from an earlier period.
    ''' </summary>
    Public Class cls결산실적

        ''' <summary>
        ''' Site code to report on; an empty string means the working environment's own database, or
        ''' all site databases when 조건_b통합집계 is True.
        ''' </summary>
        Public 조건_사업장코드 As String = ""
        ''' <summary>
        ''' Takes effect only with an empty 조건_사업장코드; with a site code set, only that site's
        ''' database is read even if this is True.
        ''' </summary>
        Public 조건_b통합집계 As Boolean = False

        ''' <summary>
        ''' Filled by get이익 from account-category sums; 상품매출이익, 영업이익 and 경상이익 are recomputed from
        ''' the running totals after each database is added.
        ''' </summary>
        Public 상품매출액 As Double
        Public 상품매출원가 As Double
        Public 상품매출이익 As Double
        Public 상품매출액세액포함 As Double
        Public 상품매출원가세액포함 As Double
        Public 상품매출이익세액포함 As Double
        Public 판매비와관리비 As Double
        Public 영업이익 As Double
        Public 영업외수익 As Double
        Public 영업외비용 As Double
        Public 경상이익 As Double
        Public 경상이익_임시 As Double '2017.12.07 서계정 제외경우

        ''' <summary>
        ''' Payment totals filled by get입출금계 from slip records, summed across every database read.
        ''' </summary>
        Public 현금입금계 As Double
        Public 현금출금계 As Double
        Public 외상입금계 As Double
        Public 외상출금계 As Double
        Public 카드입금계 As Double
        Public 카드출금계 As Double

        ''' <summary>
        ''' A fresh instance reads as an empty period.
        ''' </summary>
        Sub New()
            init()
        End Sub

        ''' <summary>
        ''' Resets both groups; get이익 and get입출금계 each reset only their own group, so either can be
        ''' rerun alone without disturbing the other.
        ''' </summary>
        Sub init()
            Call initVars이익()
            Call initVars입출금계()
        End Sub
        Sub initVars이익()

            상품매출액 = 0.0#
            상품매출원가 = 0.0#
            상품매출이익 = 0.0#
            상품매출액세액포함 = 0.0#
            상품매출원가세액포함 = 0.0#
            상품매출이익세액포함 = 0.0#
            판매비와관리비 = 0.0#
            영업이익 = 0.0#
            영업외수익 = 0.0#
            영업외비용 = 0.0#
            경상이익 = 0.0#
            경상이익_임시 = 0.0#
        End Sub


        Sub initVars입출금계()

            현금입금계 = 0.0#
            현금출금계 = 0.0#
            외상입금계 = 0.0#
            외상출금계 = 0.0#
            카드입금계 = 0.0#
            카드출금계 = 0.0#
        End Sub

        ''' <summary>
        ''' Runs the whole calculation for the inclusive date range. With b매출원가재계산 set, cost of
        ''' sales is recalculated from the account ledger and daily closing is rerun over the same
        ''' range before anything is read, so get이익, which reads only the daily summaries, sees the
        ''' new costs. scrid is passed unchanged to both steps.
        ''' </summary>
        Public Function get결산실적(ByVal scrid As String _
                                    , ByVal dt시작일자 As Date _
                                    , ByVal dt종료일자 As Date _
                                    , Optional ByVal b매출원가재계산 As Boolean = False _
                                    ) As Boolean

            ' Clearing first means a False return leaves zeros, or only the groups already
            ' finished, instead of the previous period's figures.
            Call init()

            If b매출원가재계산 Then

                Dim cls계정원장 As New cls계정원장("")

                ' Copy the conditions so recalculation covers the same site or site set that the
                ' reads will cover.
                cls계정원장.조건_사업장코드 = 조건_사업장코드
                cls계정원장.조건_b통합집계 = 조건_b통합집계

                If cls계정원장.매출원가재계산(scrid, dt시작일자, dt종료일자, True, True) = False Then
                    Return False
                End If

                Dim cls계정일계 As New cls계정일계("")

                cls계정일계.조건_사업장코드 = 조건_사업장코드
                cls계정일계.조건_b통합집계 = 조건_b통합집계

                ' Runs after the recalculation over the same range; a failure in either step
                ' aborts before any figures are read.
                If cls계정일계.일마감(scrid, dt시작일자, dt종료일자, False, Nothing) = False Then
                    Return False
                End If

            End If

            If get이익(dt시작일자, dt종료일자) = False Then
                Return False
            End If

            If get입출금계(dt시작일자, dt종료일자) = False Then
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' Sums sales, cost of sales, selling and administrative expenses, and non-operating income
        ''' and expense from the daily account summary joined to the account and major-category
        ''' tables, for one database or many. Returns True when the site record cannot be read or
        ''' the current database is not in the site list, with the figures left at zero. Database
        ''' errors are rethrown, not returned as False.
        ''' </summary>
        Public Function get이익(ByVal dt시작일자 As Date, ByVal dt종료일자 As Date) As Boolean

            Dim odbcCmd As OdbcCommand = Nothing
            Dim odbcDrMy As OdbcDataReader = Nothing
            Dim oda As New OdbcDataAdapter
            Dim dt As New DataTable
            Dim dr As DataRow
            Dim rtn As Boolean = True
            Dim i As Integer
            Dim iSTART_DB As Integer
            Dim iEND_DB As Integer
            Dim astr_DB() As String = Nothing
            Dim astr_사업장명() As String = Nothing
            Dim sql As String
            Dim sFROM_DB As String
            Dim currDB As String
            Dim s식별자 As String

            Dim cls사업장정보 As New cls사업장정보("")
            currDB = ""

            Try

                Call initVars이익()

                ' Build the prefix of the database to report on: site DB name plus owner when a
                ' site is chosen, otherwise the environment DB with the dbo schema added for
                ' MSSQL.
                If 조건_사업장코드 <> "" Then

                    If cls사업장정보.read레코드(조건_사업장코드) = False Then
                        Exit Try
                    End If

                    currDB = cls사업장정보.DB명

                    If cls사업장정보.DB소유자명 <> "" Then
                        currDB = currDB & "." & cls사업장정보.DB소유자명
                    End If

                Else

                    currDB = Common.g_작업환경.DB명

                    If Common.g_작업환경.DB종류 = "MSSQL" Then
                        currDB = currDB & ".dbo"
                    End If

                End If

                ' The trailing dot lets table names be appended directly and gives the same
                ' "DB명.owner." form as the site-list entries compared below.
                currDB = currDB & "."

                Call DatabaseManager.setodbcCmd(odbcCmd, odbcDrMy)

                ' Site list in site-code order; each entry becomes a prefix in the same form as
                ' currDB, so integrated totals add sites in code order.
                sql = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
                sql = sql & " ORDER BY 사업장코드"
                odbcCmd.CommandText = sql
                oda.SelectCommand = odbcCmd

                oda.Fill(dt)

                If dt.Rows.Count > 0 Then

                    ReDim astr_DB(dt.Rows.Count - 1)
                    ReDim astr_사업장명(dt.Rows.Count - 1)

                    For i = 0 To dt.Rows.Count - 1

                        dr = dt.Rows.Item(i)

                        ' A site without an owner name gets just its DB name and a dot, mirroring
                        ' how currDB is built for a chosen site.
                        If cls공통.checknull(dr("DB소유자명"), "S") <> "" Then
                            astr_DB(i) = cls공통.checknull(dr("DB명"), "S") & "." & cls공통.checknull(dr("DB소유자명"), "S")
                        Else
                            astr_DB(i) = cls공통.checknull(dr("DB명"), "S")
                        End If

                        astr_DB(i) = astr_DB(i) & "."
                        astr_사업장명(i) = cls공통.checknull(dr("사업장명"), "S") '2016.06.03

                    Next

                End If

                dt.Clear()

                ' With an empty site list iEND_DB stays -1, so the loop below never runs and all
                ' figures stay zero.
                iSTART_DB = 0     '반복 시작 DB
                iEND_DB = -1       '반복 끝 DB

                If IsArray(astr_DB) Then

                    iEND_DB = UBound(astr_DB)

                End If

                ' Integrated mode starts at the first site and walks all of them. Otherwise the
                ' index of currDB is searched case-insensitively; if none matches, the For loop
                ' leaves iSTART_DB at iEND_DB + 1 and nothing is read.
                If 조건_사업장코드 = "" And 조건_b통합집계 = True Then

                Else

                    For iSTART_DB = 0 To iEND_DB
                        If astr_DB(iSTART_DB).ToLower = currDB.ToLower Then
                            Exit For
                        End If
                    Next

                End If


                ' One pass per database; the GoTo at the end decides whether to go on to the next
                ' site or leave after the first one.
                Do Until iSTART_DB > iEND_DB

                    currDB = astr_DB(iSTART_DB)

                    Select Case Common.g_작업환경.DB종류

                        Case "MDB"

                        Case Else

                            ' Each column uses its category's normal balance side: revenue is
                            ' credit minus debit and expense is debit minus credit. For example, a
                            ' sales row with credit 1,000 and debit 100 adds 900 to 매출액.
                            s식별자 = "sum(case when 분류.식별자='매출액' then 일계.대변금액-일계.차변금액 else 0 end) as 매출액" _
                                & ", sum(case when 분류.식별자='매출원가' then  일계.차변금액-일계.대변금액 else  0 end) as 매출원가" _
                                & ", sum(case when 분류.식별자='판관비' then  일계.차변금액-일계.대변금액 else  0 end) as 판관비" _
                                & ", sum(case when 분류.식별자='영업외수익' then  일계.대변금액-일계.차변금액 else  0 end) as 영업외수익" _
                                & ", sum(case when 분류.식별자='영업외비용' then  일계.차변금액-일계.대변금액 else  0 end) as 영업외비용" _
                                & ""
                    End Select

                    ' Left joins keep summary rows whose account or category is missing, but such
                    ' rows match no case and add 0.
                    sFROM_DB = currDB & cls계정일계.TBLNAME_계정일계 _
                                & " as 일계" _
                                & " left join " & currDB & cls계정과목.TBLNAME_계정과목 _
                                & " as 계정 on (일계.계정코드=계정.계정코드)" _
                                & " left join " & currDB & cls계정대분류.TBLNAME_계정대분류 _
                                & " as 분류 on (계정.계정대분류=분류.계정대분류)" _
                                & ""

                    sql = "select " & s식별자 _
                                & " from " & sFROM_DB

                    ' Both dates are inclusive and are written with ToShortDateString, so the
                    ' literal follows the current culture's short date format between DATE_QT
                    ' quotes. Only 자료종류 '2' rows not marked as discarded are summed.
                    sql = sql & " where 일계.거래일자 >=" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT _
                            & " and 일계.거래일자 <= " & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT _
                            & " and 일계.자료종류 ='" & "2" & "'" _
                            & " and 일계.폐기여부='N'" _
                            & ""

                    odbcCmd.CommandText = sql

                    odbcDrMy = odbcCmd.ExecuteReader

                    ' The aggregate query returns a single row; when no summary rows match, its
                    ' sums are NULL and pass through checknull before being added.
                    If odbcDrMy.HasRows Then

                        ' Amounts go into running totals and the derived profits are recomputed
                        ' from those totals. After two sites with sales 1,000 and 500, cost 600
                        ' and 300, and expenses 100 and 50, 상품매출이익 is 600 and 영업이익 is 450.
                        odbcDrMy.Read()

                        상품매출액 = 상품매출액 + cls공통.checknull(odbcDrMy.GetValue(odbcDrMy.GetOrdinal("매출액")), "D")
                        상품매출원가 = 상품매출원가 + cls공통.checknull(odbcDrMy.GetValue(odbcDrMy.GetOrdinal("매출원가")), "D")
                        상품매출이익 = 상품매출액 - 상품매출원가

                        판매비와관리비 = 판매비와관리비 + cls공통.checknull(odbcDrMy.GetValue(odbcDrMy.GetOrdinal("판관비")), "D")
                        영업이익 = 상품매출이익 - 판매비와관리비

                        영업외수익 = 영업외수익 + cls공통.checknull(odbcDrMy.GetValue(odbcDrMy.GetOrdinal("영업외수익")), "D")
                        영업외비용 = 영업외비용 + cls공통.checknull(odbcDrMy.GetValue(odbcDrMy.GetOrdinal("영업외비용")), "D")

                        경상이익 = 영업이익 + 영업외수익 - 영업외비용

                    End If

                    ' Closing the reader frees the shared command for the next database's query.
                    odbcDrMy.Close()

                    iSTART_DB = iSTART_DB + 1

                    ' Go on to the next site only in integrated mode without a site code;
                    ' otherwise one database is read and the loop ends.
                    If 조건_b통합집계 = True And 조건_사업장코드 = "" Then
                        GoTo Resume_Do
                    End If

                    GoTo Exit_Do


Resume_Do:
                Loop

Exit_Do:

            Catch ex As Exception

                ' The error reaches the caller as a new exception carrying the original's full
                ' text, so this False is not what the caller sees.
                rtn = False

                Call DatabaseManager.resetodbcCmd(odbcCmd, odbcDrMy)

                Throw New Exception(ex.ToString)

            End Try

            ' Releases the command and reader on the normal path, including after the early Exit
            ' Try.
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcDrMy)

            Return rtn

        End Function

        ''' <summary>
        ''' Uses the same database selection and loop as get이익, but sums amounts from the slip table
        ''' by slip kind and account code. Only the date range and the discarded flag filter rows
        ''' here; there is no 자료종류 condition.
        ''' </summary>
        Public Function get입출금계(ByVal dt시작일자 As Date, ByVal dt종료일자 As Date) As Boolean

            Dim odbcCmd As OdbcCommand = Nothing
            Dim odbcDrMy As OdbcDataReader = Nothing
            Dim oda As New OdbcDataAdapter
            Dim dt As New DataTable
            Dim dr As DataRow
            Dim rtn As Boolean = True
            Dim i As Integer
            Dim iSTART_DB As Integer
            Dim iEND_DB As Integer
            Dim astr_DB() As String = Nothing
            Dim astr_사업장명() As String = Nothing
            Dim sql As String
            Dim sFROM_DB As String
            Dim currDB As String
            Dim s식별자 As String

            Dim cls사업장정보 As New cls사업장정보("")
            currDB = ""

            Try

                Call initVars입출금계()

                If 조건_사업장코드 <> "" Then

                    If cls사업장정보.read레코드(조건_사업장코드) = False Then
                        Exit Try
                    End If

                    currDB = cls사업장정보.DB명

                    If cls사업장정보.DB소유자명 <> "" Then
                        currDB = currDB & "." & cls사업장정보.DB소유자명
                    End If

                Else

                    currDB = Common.g_작업환경.DB명

                    If Common.g_작업환경.DB종류 = "MSSQL" Then
                        currDB = currDB & ".dbo"
                    End If

                End If

                currDB = currDB & "."

                Call DatabaseManager.setodbcCmd(odbcCmd, odbcDrMy)

                sql = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
                sql = sql & " ORDER BY 사업장코드"
                odbcCmd.CommandText = sql
                oda.SelectCommand = odbcCmd

                oda.Fill(dt)

                If dt.Rows.Count > 0 Then

                    ReDim astr_DB(dt.Rows.Count - 1)
                    ReDim astr_사업장명(dt.Rows.Count - 1)

                    For i = 0 To dt.Rows.Count - 1

                        dr = dt.Rows.Item(i)

                        If cls공통.checknull(dr("DB소유자명"), "S") <> "" Then
                            astr_DB(i) = cls공통.checknull(dr("DB명"), "S") & "." & cls공통.checknull(dr("DB소유자명"), "S")
                        Else
                            astr_DB(i) = cls공통.checknull(dr("DB명"), "S")
                        End If

                        astr_DB(i) = astr_DB(i) & "."
                        astr_사업장명(i) = cls공통.checknull(dr("사업장명"), "S") '2016.06.03

                    Next

                End If

                dt.Clear()

                iSTART_DB = 0     '반복 시작 DB
                iEND_DB = -1       '반복 끝 DB

                If IsArray(astr_DB) Then

                    iEND_DB = UBound(astr_DB)

                End If

                If 조건_사업장코드 = "" And 조건_b통합집계 = True Then

                Else

                    For iSTART_DB = 0 To iEND_DB
                        If astr_DB(iSTART_DB).ToLower = currDB.ToLower Then
                            Exit For
                        End If
                    Next

                End If


                Do Until iSTART_DB > iEND_DB

                    currDB = astr_DB(iSTART_DB)

                    Select Case Common.g_작업환경.DB종류

                        Case "MDB"

                        Case Else

                            ' Incoming cash sums cash plus bank amounts on deposit, sales and AS
                            ' advance-shipment slips whose account is not the cash code. Credit
                            ' incoming covers deposit slips on 외입 or 외출, and card incoming takes
                            ' the bank amount of deposit slips with a card number, a nonzero bank
                            ' amount and zero card amount. The outgoing columns mirror these with
                            ' withdrawal and purchase slips. For example, a withdrawal of 200 cash
                            ' plus 300 bank on 외출 adds 500 to both 현금출금계 and 외상출금계 when 외출 is not
                            ' the cash code.
                            s식별자 = " sum(case when (전표종류='" & cls전표종류.입금 & "'" _
                                & " or 전표종류='" & cls전표종류.매출 & "'" _
                                & " or 전표종류='" & cls전표종류.AS선출고 & "'" _
                                & ") and 계정코드<>'" & cls계정코드.현금 & "'" _
                                & "       then 현금금액+은행금액 else 0 end) as 현금입금계" _
                                & ",sum(case when 전표종류='" & cls전표종류.입금 & "' and (계정코드='외입' or 계정코드='외출')" _
                                & "       then 현금금액+은행금액 else 0 end) as 외상입금계" _
                                & ",sum(case when 전표종류='" & cls전표종류.입금 & "' and 은행금액 <> 0 and 카드금액=0 and 카드번호 <> ''" _
                                & "       then 은행금액 else 0 end) as 카드입금계" _
                                & ",sum(case when (전표종류='" & cls전표종류.출금 & "'" _
                                & " or 전표종류='" & cls전표종류.매입 & "'" _
                                & ")  and 계정코드<>'" & cls계정코드.현금 & "'" _
                                & "       then 현금금액+은행금액 else 0 end) as 현금출금계" _
                                & ",sum(case when 전표종류='" & cls전표종류.출금 & "' and (계정코드='외입' or 계정코드='외출')" _
                                & "       then 현금금액+은행금액 else 0 end) as 외상출금계" _
                                & ",sum(case when 전표종류='" & cls전표종류.출금 & "' and 은행금액 <> 0 and 카드금액=0 and 카드번호 <> ''" _
                                & "       then 은행금액 else 0 end) as 카드출금계" _
                                & ""

                    End Select

                    ' Slips are read directly from each database's slip table; no joins are needed
                    ' because slip kind and account code are columns of the slip itself.
                    sFROM_DB = currDB & cls전표.TBLNAME_전표

                    sql = "select " & s식별자 _
                                & " from " & sFROM_DB
                    sql = sql & " where 거래일자 >=" & DatabaseManager.DATE_QT & dt시작일자.ToShortDateString & DatabaseManager.DATE_QT _
                            & " and 거래일자 <= " & DatabaseManager.DATE_QT & dt종료일자.ToShortDateString & DatabaseManager.DATE_QT _
                            & " and 폐기여부='N'" _
                            & ""

                    odbcCmd.CommandText = sql

                    odbcDrMy = odbcCmd.ExecuteReader

                    ' Each column is added to its running total; unlike get이익, there are no
                    ' derived figures to recompute.
                    If odbcDrMy.HasRows Then

                        odbcDrMy.Read()

                        현금입금계 = 현금입금계 + cls공통.checknull(odbcDrMy.GetValue(odbcDrMy.GetOrdinal("현금입금계")), "D")
                        외상입금계 = 외상입금계 + cls공통.checknull(odbcDrMy.GetValue(odbcDrMy.GetOrdinal("외상입금계")), "D")
                        카드입금계 = 카드입금계 + cls공통.checknull(odbcDrMy.GetValue(odbcDrMy.GetOrdinal("카드입금계")), "D")
                        현금출금계 = 현금출금계 + cls공통.checknull(odbcDrMy.GetValue(odbcDrMy.GetOrdinal("현금출금계")), "D")
                        외상출금계 = 외상출금계 + cls공통.checknull(odbcDrMy.GetValue(odbcDrMy.GetOrdinal("외상출금계")), "D")
                        카드출금계 = 카드출금계 + cls공통.checknull(odbcDrMy.GetValue(odbcDrMy.GetOrdinal("카드출금계")), "D")

                    End If

                    odbcDrMy.Close()

                    iSTART_DB = iSTART_DB + 1

                    ' Same rule as in get이익: only integrated mode without a site code goes on to
                    ' further databases.
                    If 조건_b통합집계 = True And 조건_사업장코드 = "" Then
                        GoTo Resume_Do
                    End If

                    GoTo Exit_Do


Resume_Do:
                Loop

Exit_Do:

            Catch ex As Exception

                ' As in get이익, a failure reaches the caller as an exception, not as a False
                ' result.
                rtn = False

                Call DatabaseManager.resetodbcCmd(odbcCmd, odbcDrMy)

                Throw New Exception(ex.ToString)

            End Try

            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcDrMy)

            Return rtn

        End Function

    End Class

    Partial Public Class cls결산실적_단순

        ''' <summary>
        ''' Same meaning as in cls결산실적: set these before get결산실적 to choose one site, the environment
        ''' database, or all sites.
        ''' </summary>
        Public 조건_사업장코드 As String = ""
        Public 조건_b통합집계 As Boolean = False

        ''' <summary>
        ''' Goods totals by movement type; service sales and the overall sales total are kept
        ''' separately below.
        ''' </summary>
        Public 상품매입합계 As Double
        Public 상품매출합계 As Double
        Public 상품AS선출고합계 As Double
        Public 상품반품출고합계 As Double
        Public 상품반품입고합계 As Double
        Public 상품사업장입고합계 As Double
        Public 상품사업장출고합계 As Double

        Public 용역매출합계 As Double
        Public 매출총계 As Double

        Public 딜러매출합계 As Double
        Public 소비자매출합계 As Double

        Public 매입부가세합계 As Double
        Public 매출부가세합계 As Double

        Public 상품매출원가 As Double
        Public 상품매출이익 As Double '계정상 상품매출이익
        Public 상품매출이익2 As Double '사용자혼돈 상품매출이익(AS입고 제외)

        Public 상품재고조정손익 As Double
        Public 용역매출이익 As Double

        Public 기타손익 As Double '2017.12.07
        Public 영업외수익 As Double
        Public 영업외비용 As Double
        Public 판매비와관리비 As Double

        Public 자체소모금액 As Double '2017.12.07
        Public 영업이익 As Double
        Public 경상이익 As Double
        Public 경상이익_임시 As Double '2017.12.07 서계정 제외경우
        Public 경상이익2 As Double '사용자혼돈 경상이익(AS입고 제외)

        ''' <summary>
        ''' Payment totals split into cash, bank, card and credit, reset together by initVars입출금계.
        ''' </summary>
        Public 현금입금합계 As Double
        Public 현금출금합계 As Double
        Public 은행입금합계 As Double
        Public 은행출금합계 As Double
        Public 카드입금합계 As Double
        Public 카드출금합계 As Double
        Public 외상수금합계 As Double
        Public 외상결제합계 As Double

        ''' <summary>
        ''' Like cls결산실적, a new instance starts with every figure at zero.
        ''' </summary>
        Sub New()
            init()
        End Sub

        Sub init()
            Call initVars이익()
            Call initVars입출금계()
        End Sub
        ''' <summary>
        ''' Resets every profit and movement figure, including the alternative figures with the 2
        ''' suffix, so each calculation starts from zero.
        ''' </summary>
        Sub initVars이익()
            상품매입합계 = 0.0#
            상품매출합계 = 0.0#
            상품AS선출고합계 = 0.0#
            상품반품출고합계 = 0.0#
            상품반품입고합계 = 0.0#
            상품사업장입고합계 = 0.0#
            상품사업장출고합계 = 0.0#
            용역매출합계 = 0.0#
            매출총계 = 0.0#

            딜러매출합계 = 0.0#
            소비자매출합계 = 0.0#

            매입부가세합계 = 0.0#
            매출부가세합계 = 0.0#

            상품매출원가 = 0.0#
            상품매출이익 = 0.0#
            상품매출이익2 = 0.0#

            상품재고조정손익 = 0.0#
            용역매출이익 = 0.0#

            기타손익 = 0.0#
            영업외수익 = 0.0#
            영업외비용 = 0.0#
            판매비와관리비 = 0.0#
            자체소모금액 = 0.0#
            영업이익 = 0.0#
            경상이익 = 0.0#
            경상이익_임시 = 0.0#
            경상이익2 = 0.0#
        End Sub
        ''' <summary>
        ''' Kept apart from the profit group so the payment totals can be cleared on their own.
        ''' </summary>
        Sub initVars입출금계()
            현금입금합계 = 0.0#
            현금출금합계 = 0.0#
            은행입금합계 = 0.0#
            은행출금합계 = 0.0#
            카드입금합계 = 0.0#
            카드출금합계 = 0.0#

            외상수금합계 = 0.0#
            외상결제합계 = 0.0#
        End Sub

        ''' <summary>
        ''' Runs the same sequence as cls결산실적.get결산실적. It clears all figures, can recalculate cost
        ''' of sales and rerun daily closing for the chosen scope, then calls this class's get이익 and
        ''' get입출금계 in that order, returning False at the first failure.
        ''' </summary>
        Public Function get결산실적(ByVal scrid As String _
                                    , ByVal dt시작일자 As Date _
                                    , ByVal dt종료일자 As Date _
                                    , Optional ByVal b매출원가재계산 As Boolean = False _
                                    ) As Boolean

            Call init()

            If b매출원가재계산 Then

                Dim cls계정원장 As New cls계정원장("")

                cls계정원장.조건_사업장코드 = 조건_사업장코드
                cls계정원장.조건_b통합집계 = 조건_b통합집계

                If cls계정원장.매출원가재계산(scrid, dt시작일자, dt종료일자, True, True) = False Then
                    Return False
                End If

                Dim cls계정일계 As New cls계정일계("")

                cls계정일계.조건_사업장코드 = 조건_사업장코드
                cls계정일계.조건_b통합집계 = 조건_b통합집계

                If cls계정일계.일마감(scrid, dt시작일자, dt종료일자, False, Nothing) = False Then
                    Return False
                End If

            End If

            If get이익(dt시작일자, dt종료일자) = False Then
                Return False
            End If

            If get입출금계(dt시작일자, dt종료일자) = False Then
                Return False
            End If

            Return True

        End Function

    End Class

End Module
