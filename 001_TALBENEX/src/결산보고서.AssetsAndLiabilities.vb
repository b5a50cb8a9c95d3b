' Computes year-to-date balance-sheet figures for assets and liabilities by summing the daily
' account totals table over ODBC. Each get method first picks a database prefix from the selected
' site code or from the working environment. It then reads every site's database and owner name,
' and either queries only the matching database or, when combined aggregation is on and no site
' code is set, loops over all of them and adds each result into the public fields. The get method
' zeroes those fields first, so callers set the two condition fields, call it, then read the
' fields. The asset class also pulls stock and card balances from helper classes.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Partial Module 결산보고서

#Region "class : clsAP_결산보고서"

    ''' <summary>
    ''' Holds the asset totals from one call of get자산; the two condition fields choose which site
    ''' database or databases are summed.
    ''' </summary>
    Public Class cls자산시재_단순
        ''' <summary>
        ''' When non-empty, the site's own database is looked up and only that database is summed,
        ''' whatever 조건_b통합집계 says.
        ''' </summary>
        Public 조건_사업장코드 As String = ""
        ''' <summary>
        ''' True with an empty site code sums every site database in 사업장코드 order; False sums only
        ''' the current working database.
        ''' </summary>
        Public 조건_b통합집계 As Boolean = False

		Public 현금잔액 As Double
		Public 은행잔액 As Double
		Public 외상매출금 As Double
        ''' <summary>
        ''' Filled from the card detail helper, not the ledger, and not added into 당좌자산합계 or 자산총계.
        ''' </summary>
        Public 카드잔액 As Double
        Public 받을어음 As Double
        Public 대여금 As Double
        Public 기타당좌자산 As Double
        ''' <summary>
        ''' Rebuilt from the running component totals after each database, so after the loop it
        ''' equals their combined sum.
        ''' </summary>
        Public 당좌자산합계 As Double
        Public 당좌자산합계_임시 As Double
        ''' <summary>
        ''' Revaluation gain is taken as credit minus debit, unlike the asset columns, which are
        ''' debit minus credit.
        ''' </summary>
        Public 재평익 As Double
        Public 재평실 As Double
        Public 재고자산 As Double
        Public 재고금액세액미포함 As Double
        ''' <summary>
        ''' The tax-inclusive stock value is only accumulated here; get자산 adds only the
        ''' tax-exclusive amount into 재고자산.
        ''' </summary>
        Public 재고금액세액포함 As Double
        Public 유동자산 As Double
        Public 비유동자산 As Double
        Public 기타비유동자산 As Double
        Public 자산총계 As Double
        Public 자산총계_임시 As Double

        Sub New()
            initVars()
        End Sub
        ''' <summary>
        ''' Called at the start of each get자산, so repeated calls on one instance start from zero
        ''' instead of adding onto the last result.
        ''' </summary>
        Sub initVars()
            현금잔액 = 0
            은행잔액 = 0
            외상매출금 = 0
            카드잔액 = 0
            받을어음 = 0
            대여금 = 0
            기타당좌자산 = 0
            당좌자산합계 = 0
            당좌자산합계_임시 = 0
            재평익 = 0
            재평실 = 0
            재고자산 = 0
            재고금액세액미포함 = 0
            재고금액세액포함 = 0
            유동자산 = 0
            비유동자산 = 0
            기타비유동자산 = 0
            자산총계 = 0
            자산총계_임시 = 0
        End Sub

        ''' <summary>
        ''' Returns True when every step ran, and False when the site code cannot be read or a
        ''' helper reports failure; on False the fields may hold partial sums. Any exception is
        ''' rethrown as a new Exception whose message is the original's full text.
        ''' </summary>
        Function get자산(ByVal dt기준일자 As Date) As Boolean
            Dim oda As New OdbcDataAdapter
            Dim b As Boolean = True
            Dim dr As DataRow
            Dim dta As New DataTable

            Dim cmd As OdbcCommand
            Dim drd As OdbcDataReader
            Dim i As Integer
            Dim s, s1, s_전년, s_DB As String
            Dim r_사업장명() As String
            Dim r_DB명() As String
            Dim lngMin As Integer
            Dim lngMax As Integer

            ' Created once and reused on every loop pass.
            Dim clsACC As New cls카드내역("")

            'clsIV
            Dim clsIV As New cls상품현재고("")


            Dim clsJ As New cls사업장정보("")
            s_DB = ""
            ' Sums run from 1 January of the base date's year, so they are year-to-date: a base
            ' date of 2024-06-30 gives 2024-01-01, wrapped in DATE_QT.
            s_전년 = DatabaseManager.DATE_QT & Format(dt기준일자.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT

            Try
                Call initVars()

                '세션변수 경로설정
                If 조건_사업장코드 <> "" Then
                    ' An unknown site code jumps to EXIT_PROC while b is still True, so the call
                    ' returns True with every field zero.
                    If Not clsJ.read레코드(조건_사업장코드) Then GoTo EXIT_PROC
                    s_DB = clsJ.DB명
                    If clsJ.DB소유자명 <> "" Then s_DB = s_DB & "." & clsJ.DB소유자명
                Else
                    s_DB = g_작업환경.DB명
                    ' For MSSQL without a site code the dbo owner is assumed, giving the same
                    ' name.owner shape that is built for site rows below.
                    If g_작업환경.DB종류 = "MSSQL" Then s_DB = s_DB & ".dbo"
                End If
                ' The trailing dot turns the name into a prefix that is written directly before
                ' table names in the query.
                s_DB = s_DB & "."

                Call DatabaseManager.setodbcCmd(cmd, drd)
                ' Sites are listed in 사업장코드 order. This order decides which database is index 0,
                ' the only pass on which the stock and card helpers run during combined
                ' aggregation.
                s = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
                s = s & " ORDER BY 사업장코드"
                cmd.CommandText = s
                oda.SelectCommand = cmd
                oda.Fill(dta)

                If dta.Rows.Count > 0 Then
                    ReDim r_DB명(dta.Rows.Count - 1)
                    ReDim r_사업장명(dta.Rows.Count - 1)
                    For i = 0 To dta.Rows.Count - 1
                        dr = dta.Rows(i)
                        ' Builds the same shape as s_DB so the two can be compared: DB명 A with
                        ' owner dbo gives "A.dbo.", and A without an owner gives "A.".
                        If checknull(dr("DB소유자명"), "S") <> "" Then
                            r_DB명(i) = checknull(dr("DB명"), "S") & "." & checknull(dr("DB소유자명"), "S")
                        Else
                            r_DB명(i) = checknull(dr("DB명"), "S")
                        End If
                        r_DB명(i) = r_DB명(i) & "."
                        r_사업장명(i) = checknull(dr("사업장명"), "S")
                    Next
                End If
                dta.Clear()

                lngMin = 0
                lngMax = -1
                ' lngMax stays -1 when no site rows exist, so the loop below never runs and every
                ' total stays zero.
                If Not r_DB명 Is Nothing Then lngMax = UBound(r_DB명)

                ' For a single database, this scans for the index whose prefix matches s_DB,
                ' ignoring case. If none matches, the For leaves lngMin at lngMax + 1, so the loop
                ' exits at once and totals stay zero.
                If 조건_사업장코드 <> "" Or 조건_b통합집계 = False Then
                    For lngMin = 0 To lngMax
                        If r_DB명(lngMin).ToLower() = s_DB.ToLower() Then Exit For
                    Next
                End If
                ' Each pass queries one database and adds its figures into the fields. With
                ' combined aggregation it walks every index from 0; otherwise it stops after one
                ' pass.
                Do While True
                    If lngMin > lngMax Then Exit Do
                    s_DB = r_DB명(lngMin)
                    'DB자산 합

                    Select Case g_작업환경.DB종류
                        Case "MDB"
                            s1 = ""
                        Case Else
                            ' Each column is a conditional sum over the same joined rows. 기타당좌자산
                            ' takes the 당좌자산 category minus the accounts already broken out, so no
                            ' amount is counted twice in 당좌자산합계.
                            s1 = "sum(case when 일계.계정코드='현금' then 일계.차변금액-일계.대변금액 else 0 end) as 현금잔액, " & _
                                            "sum(case when 일계.계정코드='보예' or 일계.계정코드='당예' then  일계.차변금액-일계.대변금액 else  0 end) as 은행잔액, " & _
                                            "sum(case when 일계.계정코드='외출' then  일계.차변금액-일계.대변금액 else  0 end) as 외상매출금, " & _
                                            "sum(case when 일계.계정코드='받어' then  일계.차변금액-일계.대변금액 else  0 end) as 받을어음, " & _
                                            "sum(case when 계정.그룹식별자='단기대여금' then  일계.차변금액-일계.대변금액 else  0 end) as 단기대여금, " & _
                                            "sum(case when 분류.식별자='당좌자산' " & _
                                                        "and 일계.계정코드<>'현금' " & _
                                                        "          and 일계.계정코드<>'보예' and 일계.계정코드<>'당예' and 일계.계정코드<>'외출' " & _
                                                        "          and 일계.계정코드<>'받어' and 계정.그룹식별자<>'단기대여금' " & _
                                                       "       then  일계.차변금액-일계.대변금액 else  0 end) as 기타당좌자산, " & _
                                            "sum(case when 분류.식별자='재고자산' then  일계.차변금액-일계.대변금액 else  0 end) as 재고자산, " & _
                                            "sum(case when 일계.계정코드='재평익' then 일계.대변금액-일계.차변금액 else 0 end) as 재평익, " & _
                                            "sum(case when 일계.계정코드='재평실' then 일계.차변금액-일계.대변금액 else 0 end) as 재평실, " & _
                                            "sum(case when 분류.식별자='비유동자산' then  일계.차변금액-일계.대변금액 else  0 end) as 비유동자산, " & _
                                            "sum(case when 분류.식별자='기타비유동자산' then  일계.차변금액-일계.대변금액 else  0 end) as 기타비유동자산"

                    End Select

                    ' Rows are limited to the year-to-date range, 자료종류 up to '2', entries not
                    ' discarded, and categories whose parent is 자산. The end date is written in the
                    ' current culture's short date format.
                    s = "select " & s1 & _
                        " from " & s_DB & cls계정일계.TBLNAME_계정일계 & " as 일계" & _
                        " left join " & s_DB & cls계정과목.TBLNAME_계정과목 & " as 계정 on (일계.계정코드=계정.계정코드)" & _
                        " left join " & s_DB & cls계정대분류.TBLNAME_계정대분류 & " as 분류 on (계정.계정대분류=분류.계정대분류)" & _
                        " where 일계.거래일자 >=" & s_전년 & _
                        " and 일계.거래일자 <=" & DatabaseManager.DATE_QT & dt기준일자.ToShortDateString & DatabaseManager.DATE_QT & _
                        " and 일계.자료종류 <='" & "2" & "'" & _
                        " and 일계.폐기여부='N'" & _
                        " and 분류.상위식별자='자산'"
                    cmd.CommandText = s
                    drd = cmd.ExecuteReader()
                    ' An aggregate query yields at most one row; HasRows guards the case where the
                    ' reader returns none.
                    If drd.HasRows Then
                        drd.Read()
                        현금잔액 = 현금잔액 + checknull(drd.GetValue(drd.GetOrdinal("현금잔액")), "D")
                        은행잔액 = 은행잔액 + checknull(drd.GetValue(drd.GetOrdinal("은행잔액")), "D")
                        외상매출금 = 외상매출금 + checknull(drd.GetValue(drd.GetOrdinal("외상매출금")), "D")
                        받을어음 = 받을어음 + checknull(drd.GetValue(drd.GetOrdinal("받을어음")), "D")
                        대여금 = 대여금 + checknull(drd.GetValue(drd.GetOrdinal("단기대여금")), "D")
                        기타당좌자산 = 기타당좌자산 + checknull(drd.GetValue(drd.GetOrdinal("기타당좌자산")), "D")
                        당좌자산합계 = 현금잔액 + 은행잔액 + 외상매출금 + 받을어음 + 대여금 + 기타당좌자산
                        재평익 = 재평익 + checknull(drd.GetValue(drd.GetOrdinal("재평익")), "D")
                        재평실 = 재평실 + checknull(drd.GetValue(drd.GetOrdinal("재평실")), "D")
                        ' Without the stock ledger option, inventory comes from the ledger
                        ' adjusted for revaluation: 100 of 재고자산 with 10 재평익 and 4 재평실 gives 106.
                        If g_작업환경.b결산보고서_재고자산_재고장사용여부 = False Then
                            재고자산 = 재고자산 + checknull(drd.GetValue(drd.GetOrdinal("재고자산")), "D")
                            재고자산 = 재고자산 + checknull(drd.GetValue(drd.GetOrdinal("재평익")), "D")
                            재고자산 = 재고자산 - checknull(drd.GetValue(drd.GetOrdinal("재평실")), "D")
                        End If
                        비유동자산 = 비유동자산 + checknull(drd.GetValue(drd.GetOrdinal("비유동자산")), "D")
                        기타비유동자산 = 기타비유동자산 + checknull(drd.GetValue(drd.GetOrdinal("기타비유동자산")), "D")
                    End If

                    drd.Close()


                    ' With the stock ledger option, the stock helper runs once per call. During
                    ' combined aggregation it runs only on the index 0 pass, because it receives
                    ' only the site conditions and not the database being summed.
                    If g_작업환경.b결산보고서_재고자산_재고장사용여부 = True And (lngMin = 0 Or 조건_b통합집계 = False Or 조건_사업장코드 <> "") Then
                        Dim d재고금액세액미포함 As Double = 0
                        Dim d재고금액세액포함 As Double = 0
                        clsIV.조건_사업장코드 = 조건_사업장코드
                        clsIV.조건_b통합집계 = 조건_b통합집계
                        b = clsIV.get재고금액합계(dt기준일자, d재고금액세액미포함, d재고금액세액포함)
                        ' A helper failure abandons the call with False and leaves totals from
                        ' earlier passes in the fields.
                        If Not b Then GoTo EXIT_PROC
                        재고금액세액미포함 = 재고금액세액미포함 + d재고금액세액미포함
                        재고금액세액포함 = 재고금액세액포함 + d재고금액세액포함
                        재고자산 = 재고자산 + d재고금액세액미포함
                    End If
                    유동자산 = 당좌자산합계 + 재고자산
                    자산총계 = 유동자산 + 비유동자산 + 기타비유동자산

                    '카드금액
                    Dim d카드잔액 As Double
                    clsACC.조건_사업장코드 = 조건_사업장코드
                    clsACC.조건_b통합집계 = 조건_b통합집계
                    ' Card balances as of the base date follow the same once-per-call rule as the
                    ' stock helper.
                    If lngMin = 0 Or 조건_b통합집계 = False Or 조건_사업장코드 <> "" Then
                        b = clsACC.get집계잔액("", "", dt기준일자, d카드잔액, True, True)
                        If Not b Then GoTo EXIT_PROC
                        카드잔액 = 카드잔액 + d카드잔액
                    End If

                    lngMin = lngMin + 1
                    ' Stops after the first pass unless every site is being summed.
                    If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Then Exit Do
                Loop

            Catch ex As Exception
                ' The command and reader are reset here because the rethrow skips EXIT_PROC.
                b = False
                Call DatabaseManager.resetodbcCmd(cmd, drd)
                Throw New Exception(ex.ToString)
            End Try

EXIT_PROC:
            ' Reached on normal completion and on every GoTo exit; it releases the command and
            ' reader before returning b.
            Call DatabaseManager.resetodbcCmd(cmd, drd)
            get자산 = b
        End Function
    End Class

    ''' <summary>
    ''' Holds the liability totals from one call of get부채, chosen by the same site conditions as the
    ''' asset class; it has no stock or card step.
    ''' </summary>
    Public Class cls부채시재

        Public 조건_사업장코드 As String = ""
        Public 조건_b통합집계 As Boolean = False

        Public 외상매입금 As Double
        Public 지급어음 As Double
        Public 미지급금 As Double
        Public 차입금 As Double
        Public 선수금 As Double
        Public 예수금 As Double
        Public 가수금 As Double
        Public 기타유동부채 As Double
        Public 유동부채합계 As Double
        Public 유동부채합계_임시 As Double
        Public 비유동부채 As Double
        Public 기타비유동부채 As Double
        Public 부채총계 As Double
        Public 부채총계_임시 As Double

        Sub New()
            initVars()
        End Sub
        ''' <summary>
        ''' Called at the start of each get부채 so an instance can be reused without carrying totals
        ''' over.
        ''' </summary>
        Sub initVars()
            '부채계정
            외상매입금 = 0
            지급어음 = 0
            미지급금 = 0
            차입금 = 0
            선수금 = 0
            예수금 = 0
            가수금 = 0
            기타유동부채 = 0
            유동부채합계 = 0
            유동부채합계_임시 = 0
            비유동부채 = 0
            기타비유동부채 = 0
            부채총계 = 0
            부채총계_임시 = 0
        End Sub
        ''' <summary>
        ''' Uses the same database selection, loop and return rules as get자산. It sums categories
        ''' whose parent is 부채, taking credit minus debit so that a normal liability balance comes
        ''' out positive.
        ''' </summary>
        Function get부채(ByVal dt기준일자 As Date) As Boolean

            Dim oda As New OdbcDataAdapter
            Dim dr As DataRow
            Dim dta As New DataTable
            Dim cmd As OdbcCommand
            Dim drd As OdbcDataReader
            Dim b As Boolean = True
            Dim i As Integer
            Dim s, s1, s_전년, s_DB As String
            Dim r_사업장명() As String
            Dim r_DB명() As String
            Dim lngMin As Integer
            Dim lngMax As Integer

            Dim clsJ As New cls사업장정보("")
            s_DB = ""
            s_전년 = DatabaseManager.DATE_QT & Format(dt기준일자.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT

            Try
                Call initVars()

                '세션변수 경로설정
                If 조건_사업장코드 <> "" Then
                    If Not clsJ.read레코드(조건_사업장코드) Then GoTo EXIT_PROC
                    s_DB = clsJ.DB명
                    If clsJ.DB소유자명 <> "" Then s_DB = s_DB & "." & clsJ.DB소유자명
                Else
                    s_DB = g_작업환경.DB명
                    If g_작업환경.DB종류 = "MSSQL" Then s_DB = s_DB & ".dbo"
                End If
                s_DB = s_DB & "."

                Call DatabaseManager.setodbcCmd(cmd, drd)
                s = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
                s = s & " ORDER BY 사업장코드"
                cmd.CommandText = s
                oda.SelectCommand = cmd
                oda.Fill(dta)

                If dta.Rows.Count > 0 Then
                    ReDim r_DB명(dta.Rows.Count - 1)
                    ReDim r_사업장명(dta.Rows.Count - 1)
                    For i = 0 To dta.Rows.Count - 1
                        dr = dta.Rows(i)
                        If checknull(dr("DB소유자명"), "S") <> "" Then
                            r_DB명(i) = checknull(dr("DB명"), "S") & "." & checknull(dr("DB소유자명"), "S")
                        Else
                            r_DB명(i) = checknull(dr("DB명"), "S")
                        End If
                        r_DB명(i) = r_DB명(i) & "."
                        r_사업장명(i) = checknull(dr("사업장명"), "S")
                    Next
                End If
                dta.Clear()


                lngMin = 0
                lngMax = -1
                If Not r_DB명 Is Nothing Then lngMax = UBound(r_DB명)

                ' Same case-insensitive index search as in get자산; when no prefix matches, the loop
                ' does not run and totals stay zero.
                If 조건_사업장코드 <> "" Or 조건_b통합집계 = False Then
                    For lngMin = 0 To lngMax
                        If r_DB명(lngMin).ToLower() = s_DB.ToLower() Then Exit For
                    Next
                End If
                Do While True
                    If lngMin > lngMax Then Exit Do
                    s_DB = r_DB명(lngMin)
                    'DB부채 합

                    Select Case g_작업환경.DB종류
                        Case "MDB"
                            s1 = ""
                        Case Else
                            ' 외상매입금 and 지급어음 each need group 매입채무 plus that exact account name.
                            ' 기타유동부채 excludes all six broken-out groups, so an account in 매입채무
                            ' under any other name is summed in neither column.
                            s1 = "sum(case when 계정.그룹식별자='매입채무' AND 계정.계정명='외상매입금' then 일계.대변금액-일계.차변금액 else 0 end) as 외상매입금, " & _
                                            "sum(case when 계정.그룹식별자='매입채무' AND 계정.계정명='지급어음' then  일계.대변금액-일계.차변금액 else  0 end) as 지급어음, " & _
                                            "sum(case when 계정.그룹식별자='미지급금' then  일계.대변금액-일계.차변금액 else  0 end) as 미지급금, " & _
                                            "sum(case when 계정.그룹식별자='단기차입금' then  일계.대변금액-일계.차변금액 else  0 end) as 차입금, " & _
                                            "sum(case when 계정.그룹식별자='선수금' then  일계.대변금액-일계.차변금액 else  0 end) as 선수금, " & _
                                            "sum(case when 계정.그룹식별자='예수금' then  일계.대변금액-일계.차변금액 else  0 end) as 예수금, " & _
                                            "sum(case when 계정.그룹식별자='가수금' then  일계.대변금액-일계.차변금액 else  0 end) as 가수금, " & _
                                           "sum(case when 분류.식별자='유동부채' " & _
                                           "          and 계정.그룹식별자<>'매입채무' " & _
                                                      "          and 계정.그룹식별자<>'미지급금' " & _
                                                      "          and 계정.그룹식별자<>'단기차입금' " & _
                                                       "          and 계정.그룹식별자<>'선수금' " & _
                                                      "          and 계정.그룹식별자<>'예수금' " & _
                                                      "          and 계정.그룹식별자<>'가수금' " & _
                                                   "       then  일계.대변금액-일계.차변금액 else  0 end) as 기타유동부채, " & _
                                           "sum(case when 분류.식별자='비유동부채'" & _
                                                "       then 일계.대변금액-일계.차변금액 else 0 end) as 비유동부채, " & _
                                          "sum(case when 분류.식별자='기타비유동부채'" & _
                                               "       then 일계.대변금액-일계.차변금액 else 0 end) as 기타비유동부채"

                    End Select

                    ' Same year-to-date, 자료종류 and discard filters as the asset query, restricted
                    ' to categories whose parent is 부채.
                    s = "select " & s1 & _
                        " from " & s_DB & cls계정일계.TBLNAME_계정일계 & " as 일계" & _
                        " left join " & s_DB & cls계정과목.TBLNAME_계정과목 & " as 계정 on (일계.계정코드=계정.계정코드)" & _
                        " left join " & s_DB & cls계정대분류.TBLNAME_계정대분류 & " as 분류 on (계정.계정대분류=분류.계정대분류)" & _
                        " where 일계.거래일자 >=" & s_전년 & _
                        " and 일계.거래일자 <=" & DatabaseManager.DATE_QT & dt기준일자.ToShortDateString & DatabaseManager.DATE_QT & _
                        " and 일계.자료종류 <='" & "2" & "'" & _
                        " and 일계.폐기여부='N'" & _
                        " and 분류.상위식별자='부채'"
                    cmd.CommandText = s
                    drd = cmd.ExecuteReader()
                    ' The subtotals are rebuilt from the running components after each database,
                    ' so 유동부채합계 and 부채총계 cover every pass so far.
                    If drd.HasRows Then
                        drd.Read()
                        외상매입금 = 외상매입금 + checknull(drd("외상매입금"), "D")
                        지급어음 = 지급어음 + checknull(drd("지급어음"), "D")
                        미지급금 = 미지급금 + checknull(drd("미지급금"), "D")
                        차입금 = 차입금 + checknull(drd("차입금"), "D")
                        선수금 = 선수금 + checknull(drd("선수금"), "D")
                        예수금 = 예수금 + checknull(drd("예수금"), "D")
                        가수금 = 가수금 + checknull(drd("가수금"), "D")
                        기타유동부채 = 기타유동부채 + checknull(drd("기타유동부채"), "D")
                        유동부채합계 = 외상매입금 + 지급어음 + 미지급금 + 차입금 + 선수금 + 예수금 + 가수금 + 기타유동부채
                        비유동부채 = 비유동부채 + checknull(drd("비유동부채"), "D")
                        기타비유동부채 = 기타비유동부채 + checknull(drd("기타비유동부채"), "D")
                        부채총계 = 유동부채합계 + 비유동부채 + 기타비유동부채
                    End If
                    drd.Close()

                    lngMin = lngMin + 1
                    ' Stops after the first pass unless every site is being summed.
                    If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Then Exit Do
                Loop
            Catch ex As Exception
                b = False
                Call DatabaseManager.resetodbcCmd(cmd, drd)
                Throw New Exception(ex.ToString)
            End Try
EXIT_PROC:
            Call DatabaseManager.resetodbcCmd(cmd, drd)
            get부채 = b
        End Function
    End Class

    Partial Public Class cls부채시재_단순

        ''' <summary>
        ''' Same site conditions as cls부채시재.
        ''' </summary>
        Public 조건_사업장코드 As String = ""
        Public 조건_b통합집계 As Boolean = False

        Public 유동부채합계_임시 As Double
        Public 부채총계_임시 As Double

        Sub New()
            initVars()
        End Sub
        ''' <summary>
        ''' Zeroes the liability figures together with the two _임시 totals declared here; New calls
        ''' it so a fresh instance starts at zero.
        ''' </summary>
        Sub initVars()
            '부채계정
            외상매입금 = 0
            지급어음 = 0
            미지급금 = 0
            차입금 = 0
            선수금 = 0
            예수금 = 0
            가수금 = 0
            기타유동부채 = 0
            유동부채합계 = 0
            유동부채합계_임시 = 0
            비유동부채 = 0
            기타비유동부채 = 0
            부채총계 = 0
            부채총계_임시 = 0
        End Sub

    End Class

#End Region

End Module
