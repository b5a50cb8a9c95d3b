' Computes year-to-date liability and equity balances, split by account group, for the closing
' report, and groups them with asset balances into one position object. Each get method first
' picks a target database: the selected site's database, or the working environment's database. It
' then loads every site database from the site table and runs one aggregate query per chosen site
' over daily account totals, from 1 January of the reference year up to the reference date.
' Results are added into public Double fields, so callers read those fields after the call
' returns. cls자본시재 and cls자본시재_단순 run the same logic, and cls시재.get시재 calls the daily closing
' first, then asset, liability and equity lookups in that order.
Partial Module 결산보고서

#Region "부채시재 단순"
    Partial Public Class cls부채시재_단순

        ''' <summary>
        ''' Each current-liability field holds credit minus debit for its group, summed over every
        ''' site the query loop visits. A liability normally carries a credit balance, so it comes
        ''' out positive.
        ''' </summary>
        Public 외상매입금 As Double
        Public 지급어음 As Double
        Public 미지급금 As Double
        Public 차입금 As Double
        Public 선수금 As Double
        Public 예수금 As Double
        Public 가수금 As Double
        Public 기타유동부채 As Double

        ''' <summary>
        ''' Recomputed from the running fields after every site row. After two sites it is therefore
        ''' the combined current total, not the last site's total.
        ''' </summary>
        Public 유동부채합계 As Double

        ''' <summary>
        ''' Non-current buckets are matched on 분류.식별자 alone, not on 계정.그룹식별자.
        ''' </summary>
        Public 비유동부채 As Double
        Public 기타비유동부채 As Double
        ''' <summary>
        ''' Equals 유동부채합계 + 비유동부채 + 기타비유동부채 and is refreshed along with them each time a site row is
        ''' read.
        ''' </summary>
        Public 부채총계 As Double

        ''' <summary>
        ''' Fills the liability fields for the period from 1 January of dt기준일자's year through
        ''' dt기준일자. With an empty 조건_사업장코드 and 조건_b통합집계 set, it sums across all sites. Otherwise it
        ''' reads only the one site whose database prefix matches the target. Query failures are
        ''' rethrown as a new Exception that carries the original ex.ToString text.
        ''' </summary>
        Public Function get부채(ByVal dt기준일자 As Date) As Boolean
            Dim odbcAdapter1 As New System.Data.Odbc.OdbcDataAdapter
            Dim odbcCmd As System.Data.Odbc.OdbcCommand
            Dim dr As System.Data.DataRow
            Dim dt사업장 As New System.Data.DataTable
            Dim ojbReader As System.Data.Odbc.OdbcDataReader
            Dim sSQL As String
            Dim s시작일자 As String
            Dim sSELECT As String
            Dim ss사업장DB() As String
            Dim ss사업장명() As String
            Dim s대상DB As String
            Dim i As Integer
            Dim j As Integer
            Dim lb통합 As cls사업장정보

            Dim b_result As Boolean
            b_result = True

            ' Used only to look up the database name and owner for 조건_사업장코드.
            lb통합 = New cls사업장정보("")

            s대상DB = ""
            ' The lower date bound is always the first day of the reference year, so every result
            ' is year-to-date. For example, a 기준일자 anywhere in year Y gives DATE_QT & "Y-01-01" &
            ' DATE_QT.
            s시작일자 = DatabaseManager.DATE_QT & Format(dt기준일자.Year, "0000") & "-" & "01-01" & DatabaseManager.DATE_QT


            Try
                Call initVars()
                ' A specific site code wins over the working environment's database. If read레코드
                ' fails, control jumps past every query to endprocess.
                If 조건_사업장코드 <> "" Then
                    If lb통합.read레코드(조건_사업장코드) = False Then
                        GoTo endprocess
                    End If
                    s대상DB = lb통합.DB명
                    If lb통합.DB소유자명 <> "" Then
                        s대상DB = s대상DB & "." & lb통합.DB소유자명
                    End If
                Else
                    ' With no site code, the default target is the current working database. An
                    ' MSSQL database gets the ".dbo" schema so the prefix has the same shape as a
                    ' site entry.
                    s대상DB = Common.g_작업환경.DB명
                    If Common.g_작업환경.DB종류 = "MSSQL" Then
                        s대상DB = s대상DB & ".dbo"
                    End If
                End If
                ' The trailing dot turns the target into a table prefix, for example "acct.dbo."
                ' ahead of the table name. The site list entries are built the same way so the two
                ' strings can be compared directly.
                s대상DB = s대상DB & "."

                ' The command is prepared once here and reused for the site-list fill and for each
                ' per-site aggregate query.
                DatabaseManager.setodbcCmd(odbcCmd, ojbReader)
                sSQL = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
                sSQL = sSQL & " ORDER BY 사업장코드"
                odbcCmd.CommandText = sSQL
                odbcAdapter1.SelectCommand = odbcCmd
                odbcAdapter1.Fill(dt사업장)
                ' On an empty site table the arrays stay Nothing, j stays -1, and the loop below
                ' exits before running any query.
                If dt사업장.Rows.Count > 0 Then
                    ReDim ss사업장DB(dt사업장.Rows.Count - 1)
                    ReDim ss사업장명(dt사업장.Rows.Count - 1)
                    For i = 0 To dt사업장.Rows.Count - 1
                        dr = dt사업장.Rows(i)
                        If cls공통.checknull(dr.Item("DB소유자명"), "S") <> "" Then
                            ss사업장DB(i) = cls공통.checknull(dr.Item("DB명"), "S") & "." & cls공통.checknull(dr.Item("DB소유자명"), "S")
                        Else
                            ss사업장DB(i) = cls공통.checknull(dr.Item("DB명"), "S")
                        End If
                        ' Each entry is "DB명.DB소유자명." or "DB명.", matching the form built for s대상DB
                        ' above.
                        ss사업장DB(i) = ss사업장DB(i) & "."
                        ss사업장명(i) = cls공통.checknull(dr.Item("사업장명"), "S")
                    Next
                End If
                dt사업장.Clear()
                '-- 사업장이 다수인 경우 사용자가 선택한 사업장을 찾는다.
                i = 0
                ' j is the last valid index. Starting at -1 covers the no-sites case without
                ' touching ss사업장DB.
                j = -1
                If Not ss사업장DB Is Nothing Then
                    j = UBound(ss사업장DB)
                End If
                ' In combined mode, i stays 0 so the loop starts at the first site. In every other
                ' case the search below sets i to the matching site's index.
                If 조건_사업장코드 = "" And 조건_b통합집계 = True Then
                Else
                    ' The comparison ignores case. If no entry matches, the For loop leaves i at j
                    ' + 1, so the Do loop below exits at once and every field keeps its reset
                    ' value.
                    For i = 0 To j
                        If ss사업장DB(i).ToLower = s대상DB.ToLower Then
                            Exit For
                        End If
                    Next
                End If
                ' Runs once for a single site. In combined mode it walks i from its start to j,
                ' adding one aggregate row per site.
                Do While (True)
                    If i > j Then
                        Exit Do
                    End If

                    ' From here on, s대상DB is the prefix of the site being queried, not the
                    ' originally selected target.
                    s대상DB = ss사업장DB(i)

                    Select Case Common.g_작업환경.DB종류
                        Case "MDB"
                        Case Else
                            ' Every column is credit minus debit for one bucket. 외상매입금 and 지급어음
                            ' are both in group 매입채무 and are separated by 계정명. 기타유동부채 takes every
                            ' other 유동부채 account, so each current-liability row falls into exactly
                            ' one bucket.
                            sSELECT = "sum(case when 계정.그룹식별자='매입채무' AND 계정.계정명='외상매입금'" & " then 일계.대변금액-일계.차변금액" & " else 0" & " end) as 외상매입금" _
                                    & ", sum(case when 계정.그룹식별자='매입채무' AND 계정.계정명='지급어음'" & " then  일계.대변금액-일계.차변금액" & " else  0" & " end) as 지급어음" _
                                    & ", sum(case when 계정.그룹식별자='미지급금' then  일계.대변금액-일계.차변금액" & " else  0" & " end) as 미지급금" _
                                    & ", sum(case when 계정.그룹식별자='단기차입금' then  일계.대변금액-일계.차변금액" & " else  0" & " end) as 차입금" _
                                    & ", sum(case when 계정.그룹식별자='선수금' then  일계.대변금액-일계.차변금액" & " else  0" & " end) as 선수금" _
                                    & ", sum(case when 계정.그룹식별자='예수금' then  일계.대변금액-일계.차변금액" & " else  0" & " end) as 예수금" _
                                    & ", sum(case when 계정.그룹식별자='가수금' then  일계.대변금액-일계.차변금액" & " else  0" & " end) as 가수금" _
                                    & ", sum(case when 분류.식별자='유동부채'" _
                                            & "           and 계정.그룹식별자<>'매입채무'" _
                                            & "           and 계정.그룹식별자<>'미지급금'" _
                                            & "           and 계정.그룹식별자<>'단기차입금'" _
                                            & "           and 계정.그룹식별자<>'선수금'" _
                                            & "           and 계정.그룹식별자<>'예수금'" _
                                            & "           and 계정.그룹식별자<>'가수금'" _
                                            & "        then  일계.대변금액-일계.차변금액" & " else  0" & " end) as 기타유동부채" _
                                    & ", sum(case when 분류.식별자='비유동부채'" _
                                            & "       then" & " 일계.대변금액-일계.차변금액 else" & " 0 end) as 비유동부채" _
                                    & ", sum(case when 분류.식별자='기타비유동부채'" _
                                            & "       then" & " 일계.대변금액-일계.차변금액 else" & " 0 end) as 기타비유동부채"

                    End Select

                    ' The filter on 분류.상위식별자 drops any daily row whose account has no matching 분류
                    ' row, so the left joins keep only liability accounts. 자료종류 is compared as a
                    ' string against '2', and rows whose 폐기여부 is not 'N' are excluded.
                    sSQL = "select " & sSELECT _
                        & " from " & s대상DB & cls계정일계.TBLNAME_계정일계 & " as 일계" _
                            & " left join " & s대상DB & cls계정과목.TBLNAME_계정과목 & " as 계정" _
                                & " on (일계.계정코드=계정.계정코드)" _
                            & " left join " & s대상DB & cls계정대분류.TBLNAME_계정대분류 & " as 분류" _
                                & " on (계정.계정대분류=분류.계정대분류)" _
                        & " where 일계.거래일자 >=" & s시작일자 _
                            & " and 일계.거래일자 <=" & DatabaseManager.DATE_QT & dt기준일자.ToShortDateString & DatabaseManager.DATE_QT _
                            & " and 일계.자료종류 <='" & "2" & "'" _
                            & " and 일계.폐기여부='N'" _
                            & " and 분류.상위식별자='부채'"

                    odbcCmd.CommandText = sSQL
                    ojbReader = odbcCmd.ExecuteReader()

                    ' An aggregate without GROUP BY returns one row. A SUM over no matching rows
                    ' is NULL, so each column goes through cls공통.checknull with "D" before CDbl.
                    If ojbReader.HasRows Then
                        ojbReader.Read()
                        외상매입금 = 외상매입금 + CDbl(cls공통.checknull(ojbReader.Item("외상매입금"), "D"))
                        지급어음 = 지급어음 + CDbl(cls공통.checknull(ojbReader.Item("지급어음"), "D"))
                        미지급금 = 미지급금 + CDbl(cls공통.checknull(ojbReader.Item("미지급금"), "D"))
                        차입금 = 차입금 + CDbl(cls공통.checknull(ojbReader.Item("차입금"), "D"))
                        선수금 = 선수금 + CDbl(cls공통.checknull(ojbReader.Item("선수금"), "D"))
                        예수금 = 예수금 + CDbl(cls공통.checknull(ojbReader.Item("예수금"), "D"))
                        가수금 = 가수금 + CDbl(cls공통.checknull(ojbReader.Item("가수금"), "D"))
                        기타유동부채 = 기타유동부채 + CDbl(cls공통.checknull(ojbReader.Item("기타유동부채"), "D"))
                        유동부채합계 = 외상매입금 + 지급어음 + 미지급금 + 차입금 + 선수금 + 예수금 + 가수금 + 기타유동부채
                        비유동부채 = 비유동부채 + CDbl(cls공통.checknull(ojbReader.Item("비유동부채"), "D"))
                        기타비유동부채 = 기타비유동부채 + CDbl(cls공통.checknull(ojbReader.Item("기타비유동부채"), "D"))
                        부채총계 = 유동부채합계 + 비유동부채 + 기타비유동부채
                    End If
                    ' The reader is closed before the next iteration because the same command
                    ' issues the next site's query.
                    ojbReader.Close()

                    i = i + 1
                    ' Only combined mode with no site code continues to the next site. Every other
                    ' mode stops after one pass.
                    If 조건_b통합집계 = True And 조건_사업장코드 = "" Then
                    Else
                        Exit Do
                    End If
                Loop
            Catch ex As Exception
                ' The wrapped exception keeps the original ex.ToString text in its message. The
                ' command is reset before the throw, because endprocess is not reached on this
                ' path.
                b_result = False
                Call DatabaseManager.resetodbcCmd(odbcCmd, ojbReader)
                Throw New Exception(ex.ToString)
            End Try

endprocess:
            ' On a normal exit, and on the jump from a failed site lookup, the command and reader
            ' are released here.
            Call DatabaseManager.resetodbcCmd(odbcCmd, ojbReader)
            Return b_result
        End Function

    End Class
#End Region

#Region "자본시재"
    ''' <summary>
    ''' Computes year-to-date equity by 분류.식별자 bucket, using the same site-selection and
    ''' accumulation flow as get부채.
    ''' </summary>
    Public Class cls자본시재
        ''' <summary>
        ''' An empty value means the working environment's database, or all sites when 조건_b통합집계 is
        ''' True.
        ''' </summary>
        Public 조건_사업장코드 As String = ""
        Public 조건_b통합집계 As Boolean = False

        Public 자본금 As Double
        Public 자본잉여금 As Double
        Public 이익잉여금 As Double
        Public 자본조정 As Double
        Public 자본총계 As Double

        Public Sub New()
            Call initVars()
        End Sub

        ''' <summary>
        ''' Zeroes every total. get자본 depends on this because it adds each site's row onto these
        ''' fields.
        ''' </summary>
        Public Sub initVars()
            자본금 = 0
            자본잉여금 = 0
            이익잉여금 = 0
            자본조정 = 0
            자본총계 = 0

        End Sub

        ''' <summary>
        ''' Reads the four equity buckets from 1 January of dt기준일자's year through dt기준일자 and sums
        ''' them into 자본총계. Site selection, the combined-mode loop and error wrapping work as in
        ''' get부채.
        ''' </summary>
        Public Function get자본(ByVal dt기준일자 As Date) As Boolean
            Dim odbcAdapter1 As New System.Data.Odbc.OdbcDataAdapter
            Dim odbcCmd As System.Data.Odbc.OdbcCommand
            Dim dr As System.Data.DataRow
            Dim dt사업장 As New System.Data.DataTable
            Dim ojbReader As System.Data.Odbc.OdbcDataReader
            Dim sSQL As String
            Dim s시작일자 As String
            Dim sSELECT As String
            Dim ss사업장DB() As String
            Dim ss사업장명() As String
            Dim s대상DB As String
            Dim i As Integer
            Dim j As Integer

            Dim lb통합 As cls사업장정보

            lb통합 = New cls사업장정보("")


            s대상DB = ""
            Dim b_result As Boolean
            b_result = True

            s시작일자 = DatabaseManager.DATE_QT & Format(dt기준일자.Year, "0000") & "-" & "01-01" & DatabaseManager.DATE_QT


            Try
                Call initVars()

                If 조건_사업장코드 <> "" Then
                    If lb통합.read레코드(조건_사업장코드) = False Then
                        GoTo endprocess
                    End If
                    s대상DB = lb통합.DB명
                    If lb통합.DB소유자명 <> "" Then
                        s대상DB = s대상DB & "." & lb통합.DB소유자명
                    End If
                Else
                    s대상DB = Common.g_작업환경.DB명
                    If Common.g_작업환경.DB종류 = "MSSQL" Then
                        s대상DB = s대상DB & ".dbo"
                    End If
                End If
                s대상DB = s대상DB & "."

                DatabaseManager.setodbcCmd(odbcCmd, ojbReader)
                sSQL = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
                sSQL = sSQL & " ORDER BY 사업장코드"
                odbcCmd.CommandText = sSQL
                odbcAdapter1.SelectCommand = odbcCmd
                odbcAdapter1.Fill(dt사업장)
                If dt사업장.Rows.Count > 0 Then
                    ReDim ss사업장DB(dt사업장.Rows.Count - 1)
                    ReDim ss사업장명(dt사업장.Rows.Count - 1)
                    For i = 0 To dt사업장.Rows.Count - 1
                        dr = dt사업장.Rows(i)
                        If cls공통.checknull(dr.Item("DB소유자명"), "S") <> "" Then
                            ss사업장DB(i) = cls공통.checknull(dr.Item("DB명"), "S") & "." & cls공통.checknull(dr.Item("DB소유자명"), "S")
                        Else
                            ss사업장DB(i) = cls공통.checknull(dr.Item("DB명"), "S")
                        End If
                        ss사업장DB(i) = ss사업장DB(i) & "."
                        ss사업장명(i) = cls공통.checknull(dr.Item("사업장명"), "S")
                    Next
                End If
                dt사업장.Clear()
                '-- 사업장이 다수인 경우 사용자가 선택한 사업장을 찾는다.
                i = 0
                j = -1
                If Not ss사업장DB Is Nothing Then
                    j = UBound(ss사업장DB)
                End If
                ' An empty site code with combined mode starts at the first site. Otherwise the
                ' search picks the matching site, and finding none means no query runs.
                If 조건_사업장코드 = "" And 조건_b통합집계 = True Then
                Else
                    For i = 0 To j
                        If ss사업장DB(i).ToLower = s대상DB.ToLower Then
                            Exit For
                        End If
                    Next
                End If
                Do While (True)
                    If i > j Then
                        Exit Do
                    End If

                    s대상DB = ss사업장DB(i)

                    Select Case Common.g_작업환경.DB종류
                        Case "MDB"
                        Case Else
                            ' Buckets are chosen only by 분류.식별자, so an equity row whose 식별자 is
                            ' none of these four adds nothing to any field.
                            sSELECT = "sum(case when 분류.식별자='자본금' then 일계.대변금액-일계.차변금액 else 0 end) as 자본금합계" _
                                        & ", sum(case when 분류.식별자='자본잉여금' then  일계.대변금액-일계.차변금액" & " else  0" & " end) as 자본잉여금합계" _
                                        & ", sum(case when 분류.식별자='이익잉여금' then  일계.대변금액-일계.차변금액" & " else  0" & " end) as 이익잉여금합계" _
                                        & ", sum(case when 분류.식별자='자본조정' then  일계.대변금액-일계.차변금액" & " else  0" & " end) as 자본조정합계"
                    End Select

                    sSQL = "select " & sSELECT _
                        & " from " & s대상DB & cls계정일계.TBLNAME_계정일계 & " as 일계" _
                            & " left join " & s대상DB & cls계정과목.TBLNAME_계정과목 & " as 계정" _
                                & " on (일계.계정코드=계정.계정코드)" _
                            & " left join " & s대상DB & cls계정대분류.TBLNAME_계정대분류 & " as 분류" _
                                & " on (계정.계정대분류=분류.계정대분류)" _
                        & " where 일계.거래일자 >=" & s시작일자 _
                            & " and 일계.거래일자 <=" & DatabaseManager.DATE_QT & dt기준일자.ToShortDateString & DatabaseManager.DATE_QT _
                            & " and 일계.자료종류 <='" & "2" & "'" _
                            & " and 일계.폐기여부='N'" _
                            & " and 분류.상위식별자='자본'"

                    odbcCmd.CommandText = sSQL
                    ojbReader = odbcCmd.ExecuteReader()

                    ' Columns are read by ordinal lookup on their aliases. 자본총계 is rebuilt from
                    ' the running totals, so after two sites with 자본금 of 10 and 5 it includes 15.
                    If ojbReader.HasRows Then
                        ojbReader.Read()
                        자본금 = 자본금 + CDbl(cls공통.checknull(ojbReader.GetValue(ojbReader.GetOrdinal("자본금합계")), "D"))
                        자본잉여금 = 자본잉여금 + CDbl(cls공통.checknull(ojbReader.GetValue(ojbReader.GetOrdinal("자본잉여금합계")), "D"))
                        이익잉여금 = 이익잉여금 + CDbl(cls공통.checknull(ojbReader.GetValue(ojbReader.GetOrdinal("이익잉여금합계")), "D"))
                        자본조정 = 자본조정 + CDbl(cls공통.checknull(ojbReader.GetValue(ojbReader.GetOrdinal("자본조정합계")), "D"))
                        자본총계 = 자본금 + 자본잉여금 + 이익잉여금 + 자본조정
                    End If
                    ojbReader.Close()

                    i = i + 1
                    ' This is the same continuation rule as the site search above, and the two
                    ' must agree.
                    If 조건_b통합집계 = True And 조건_사업장코드 = "" Then
                    Else
                        Exit Do
                    End If
                Loop
            Catch ex As Exception
                b_result = False
                Call DatabaseManager.resetodbcCmd(odbcCmd, ojbReader)
                Throw New Exception(ex.ToString)
            End Try

endprocess:
            Call DatabaseManager.resetodbcCmd(odbcCmd, ojbReader)

            Return b_result
        End Function

    End Class

#End Region

#Region "자본시재 단순"
    ''' <summary>
    ''' Has the same fields, reset and query flow as cls자본시재, and it is the equity member of
    ''' cls시재_단순.
    ''' </summary>
    Public Class cls자본시재_단순
        Public 조건_사업장코드 As String = ""
        Public 조건_b통합집계 As Boolean = False

        Public 자본금 As Double
        Public 자본잉여금 As Double
        Public 이익잉여금 As Double
        Public 자본조정 As Double
        Public 자본총계 As Double

        Public Sub New()
            Call initVars()
        End Sub

        Public Sub initVars()
            자본금 = 0
            자본잉여금 = 0
            이익잉여금 = 0
            자본조정 = 0
            자본총계 = 0

        End Sub

        ''' <summary>
        ''' Follows get자본 in cls자본시재 step for step. A change to one of them needs the same change in
        ''' the other to keep both reports equal.
        ''' </summary>
        Public Function get자본(ByVal dt기준일자 As Date) As Boolean
            Dim odbcAdapter1 As New System.Data.Odbc.OdbcDataAdapter
            Dim odbcCmd As System.Data.Odbc.OdbcCommand
            Dim dr As System.Data.DataRow
            Dim dt사업장 As New System.Data.DataTable
            Dim ojbReader As System.Data.Odbc.OdbcDataReader
            Dim sSQL As String
            Dim s시작일자 As String
            Dim sSELECT As String
            Dim ss사업장DB() As String
            Dim ss사업장명() As String
            Dim s대상DB As String
            Dim i As Integer
            Dim j As Integer

            Dim lb통합 As cls사업장정보

            lb통합 = New cls사업장정보("")


            s대상DB = ""
            Dim b_result As Boolean
            b_result = True

            s시작일자 = DatabaseManager.DATE_QT & Format(dt기준일자.Year, "0000") & "-" & "01-01" & DatabaseManager.DATE_QT


            Try
                Call initVars()

                If 조건_사업장코드 <> "" Then
                    If lb통합.read레코드(조건_사업장코드) = False Then
                        GoTo endprocess
                    End If
                    s대상DB = lb통합.DB명
                    If lb통합.DB소유자명 <> "" Then
                        s대상DB = s대상DB & "." & lb통합.DB소유자명
                    End If
                Else
                    s대상DB = Common.g_작업환경.DB명
                    If Common.g_작업환경.DB종류 = "MSSQL" Then
                        s대상DB = s대상DB & ".dbo"
                    End If
                End If
                s대상DB = s대상DB & "."

                DatabaseManager.setodbcCmd(odbcCmd, ojbReader)
                sSQL = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
                sSQL = sSQL & " ORDER BY 사업장코드"
                odbcCmd.CommandText = sSQL
                odbcAdapter1.SelectCommand = odbcCmd
                odbcAdapter1.Fill(dt사업장)
                If dt사업장.Rows.Count > 0 Then
                    ReDim ss사업장DB(dt사업장.Rows.Count - 1)
                    ReDim ss사업장명(dt사업장.Rows.Count - 1)
                    For i = 0 To dt사업장.Rows.Count - 1
                        dr = dt사업장.Rows(i)
                        If cls공통.checknull(dr.Item("DB소유자명"), "S") <> "" Then
                            ss사업장DB(i) = cls공통.checknull(dr.Item("DB명"), "S") & "." & cls공통.checknull(dr.Item("DB소유자명"), "S")
                        Else
                            ss사업장DB(i) = cls공통.checknull(dr.Item("DB명"), "S")
                        End If
                        ss사업장DB(i) = ss사업장DB(i) & "."
                        ss사업장명(i) = cls공통.checknull(dr.Item("사업장명"), "S")
                    Next
                End If
                dt사업장.Clear()
                '-- 사업장이 다수인 경우 사용자가 선택한 사업장을 찾는다.
                i = 0
                j = -1
                If Not ss사업장DB Is Nothing Then
                    j = UBound(ss사업장DB)
                End If
                ' Combined mode with no site code keeps i at 0. Any other mode searches for the
                ' target prefix, and a miss leaves i past j.
                If 조건_사업장코드 = "" And 조건_b통합집계 = True Then
                Else
                    For i = 0 To j
                        If ss사업장DB(i).ToLower = s대상DB.ToLower Then
                            Exit For
                        End If
                    Next
                End If
                Do While (True)
                    If i > j Then
                        Exit Do
                    End If

                    s대상DB = ss사업장DB(i)

                    Select Case Common.g_작업환경.DB종류
                        Case "MDB"
                        Case Else
                            ' Credit minus debit per equity 식별자. Only 자본금, 자본잉여금, 이익잉여금 and 자본조정
                            ' are summed.
                            sSELECT = "sum(case when 분류.식별자='자본금' then 일계.대변금액-일계.차변금액 else 0 end) as 자본금합계" _
                                        & ", sum(case when 분류.식별자='자본잉여금' then  일계.대변금액-일계.차변금액" & " else  0" & " end) as 자본잉여금합계" _
                                        & ", sum(case when 분류.식별자='이익잉여금' then  일계.대변금액-일계.차변금액" & " else  0" & " end) as 이익잉여금합계" _
                                        & ", sum(case when 분류.식별자='자본조정' then  일계.대변금액-일계.차변금액" & " else  0" & " end) as 자본조정합계"
                    End Select

                    sSQL = "select " & sSELECT _
                        & " from " & s대상DB & cls계정일계.TBLNAME_계정일계 & " as 일계" _
                            & " left join " & s대상DB & cls계정과목.TBLNAME_계정과목 & " as 계정" _
                                & " on (일계.계정코드=계정.계정코드)" _
                            & " left join " & s대상DB & cls계정대분류.TBLNAME_계정대분류 & " as 분류" _
                                & " on (계정.계정대분류=분류.계정대분류)" _
                        & " where 일계.거래일자 >=" & s시작일자 _
                            & " and 일계.거래일자 <=" & DatabaseManager.DATE_QT & dt기준일자.ToShortDateString & DatabaseManager.DATE_QT _
                            & " and 일계.자료종류 <='" & "2" & "'" _
                            & " and 일계.폐기여부='N'" _
                            & " and 분류.상위식별자='자본'"

                    odbcCmd.CommandText = sSQL
                    ojbReader = odbcCmd.ExecuteReader()

                    If ojbReader.HasRows Then
                        ojbReader.Read()
                        자본금 = 자본금 + CDbl(cls공통.checknull(ojbReader.GetValue(ojbReader.GetOrdinal("자본금합계")), "D"))
                        자본잉여금 = 자본잉여금 + CDbl(cls공통.checknull(ojbReader.GetValue(ojbReader.GetOrdinal("자본잉여금합계")), "D"))
                        이익잉여금 = 이익잉여금 + CDbl(cls공통.checknull(ojbReader.GetValue(ojbReader.GetOrdinal("이익잉여금합계")), "D"))
                        자본조정 = 자본조정 + CDbl(cls공통.checknull(ojbReader.GetValue(ojbReader.GetOrdinal("자본조정합계")), "D"))
                        자본총계 = 자본금 + 자본잉여금 + 이익잉여금 + 자본조정
                    End If
                    ojbReader.Close()

                    i = i + 1
                    If 조건_b통합집계 = True And 조건_사업장코드 = "" Then
                    Else
                        Exit Do
                    End If
                Loop
            Catch ex As Exception
                b_result = False
                Call DatabaseManager.resetodbcCmd(odbcCmd, ojbReader)
                Throw New Exception(ex.ToString)
            End Try

endprocess:
            Call DatabaseManager.resetodbcCmd(odbcCmd, ojbReader)

            Return b_result
        End Function

    End Class

#End Region

#Region "시재"
    ''' <summary>
    ''' Bundles asset, liability and equity balances for one reference date behind the shared 조건
    ''' settings.
    ''' </summary>
    Public Class cls시재
        Public 조건_사업장코드 As String = ""
        Public 조건_b통합집계 As Boolean = False

        ''' <summary>
        ''' These members are created with their own defaults and receive the 조건 values only when
        ''' init runs.
        ''' </summary>
        Public 자산 As New cls자산시재
        Public 부채 As New cls부채시재
        Public 자본 As New cls자본시재


        Public Sub New()
            Call init()
        End Sub

        ''' <summary>
        ''' Resets all three members and copies this object's 조건 values into them. The 조건 fields
        ''' must be set before init, or before get시재, which calls it.
        ''' </summary>
        Public Sub init()
            자산.initVars()
            부채.initVars()
            자본.initVars()

            자산.조건_사업장코드 = 조건_사업장코드
            자산.조건_b통합집계 = 조건_b통합집계
            부채.조건_사업장코드 = 조건_사업장코드
            부채.조건_b통합집계 = 조건_b통합집계
            자본.조건_사업장코드 = 조건_사업장코드
            자본.조건_b통합집계 = 조건_b통합집계

        End Sub


        ''' <summary>
        ''' Returns True only when the daily closing and all three lookups succeed. The first step
        ''' returning False makes the method return False without running the later steps, and
        ''' exceptions are rethrown wrapped.
        ''' </summary>
        Public Function get시재(ByVal scrid As String, ByVal dt기준일자 As Date) As Boolean

            Try

                ' Calling init here pushes any 조건 changes made after construction into the members
                ' before they query.
                Call init()

                Dim lcl계정일계 As New cls계정일계("")
                lcl계정일계.조건_사업장코드 = 조건_사업장코드
                lcl계정일계.조건_b통합집계 = 조건_b통합집계
                ' Runs the daily closing for the single day dt기준일자 with the same site settings,
                ' ahead of the balance queries.
                If lcl계정일계.일마감(scrid, dt기준일자, dt기준일자, False, Nothing) = False Then
                    GoTo endprocess
                End If
                ' The order is assets, liabilities, then equity, and a False from any one stops
                ' the rest.
                If Me.자산.get자산(dt기준일자) = False Then
                    GoTo endprocess
                End If
                If Me.부채.get부채(dt기준일자) = False Then
                    GoTo endprocess
                End If
                If Me.자본.get자본(dt기준일자) = False Then
                    GoTo endprocess
                End If

                Return True

            Catch ex As Exception
                ' Wraps the original error text so the caller sees the full ex.ToString output in
                ' the message.
                Throw New Exception(ex.ToString)
            End Try

' Reached only through the GoTo jumps above, when a step reported False.
endprocess:
            Return False
        End Function


    End Class
#End Region

#Region "시재"
    Partial Public Class cls시재_단순
        ''' <summary>
        ''' Copied into the three simple members by init. Set these before calling init so the
        ''' members use them.
        ''' </summary>
        Public 조건_사업장코드 As String = ""
        Public 조건_b통합집계 As Boolean = False

        Public 자산 As New cls자산시재_단순

        Public 부채 As New cls부채시재_단순

        Public 자본 As New cls자본시재_단순


        Public Sub New()
            Call init()
        End Sub

        ''' <summary>
        ''' Resets each member and copies the 조건 values into it. Call it again after changing
        ''' 조건_사업장코드 or 조건_b통합집계.
        ''' </summary>
        Public Sub init()
            자산.initVars()
            부채.initVars()
            자본.initVars()

            자산.조건_사업장코드 = 조건_사업장코드
            자산.조건_b통합집계 = 조건_b통합집계
            부채.조건_사업장코드 = 조건_사업장코드
            부채.조건_b통합집계 = 조건_b통합집계
            자본.조건_사업장코드 = 조건_사업장코드
            자본.조건_b통합집계 = 조건_b통합집계

        End Sub

    End Class
#End Region

End Module
