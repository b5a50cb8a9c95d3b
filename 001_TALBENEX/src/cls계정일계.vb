' Keeps the 계정일계 table of per-account, per-date totals in step with the ledger table 계정원장. It
' creates the table, reads and writes opening-balance rows, rebuilds daily rows from 계정원장 and
' monthly rows from the daily rows, recomputes one current-balance row per account, and adds or
' subtracts a single voucher's amounts. The same table also holds marker rows, whose 일마감여부 column
' records whether a date was closed or whether opening balances were aggregated. Computed balances
' are signed by the account's 차대변구분 in 계정과목: debit side as 차변-대변, otherwise 대변-차변, though the
' fallback for an unknown side differs between the read methods and the rebuild methods. 일마감_종합
' and 월마감_종합 run the daily close, the monthly closes and the current-balance refresh inside one
' transaction, in that order. Voucher updates need their target rows to exist first, so the 확인
' methods run before 일계집계, and 일계복원 must run while the voucher's 계정원장 lines are still unchanged.
Option Strict Off
Option Explicit On
''' <summary>
''' One instance carries a single 계정일계 row's values in its public fields and also serves as the
''' entry point for the table-wide operations. The overloads that drop parameters take 계정코드, 거래일자
''' and 전표번호 from these fields.
''' </summary>
Public Class cls계정일계
    Public scrid As String
    ''' <summary>
    ''' DB명 and DB소유자 form an optional prefix. When DB명 is set, DB명.DB소유자. (or DB명. when the owner
    ''' is empty) is put before table names in 일마감여부_초기화 and in the 확인/집계 methods whenever no
    ''' explicit prefix is passed. A field left as Nothing compares equal to "" in VB, so it counts
    ''' as empty and the tables stay unqualified.
    ''' </summary>
    Public DB명 As String
    Public DB소유자 As String

    Public myID As String
    Public ID As Long
    Public 계정코드 As String
    Public 거래일자 As Date
    ''' <summary>
    ''' Starts as "2", the same 자료종류 code that 일마감, 월마감 and update일계 hard-code for the daily rows
    ''' they write; the constructor sets it again.
    ''' </summary>
    Public 자료종류 As String = "2"
    Public 전표번호 As Long
    Public 차변금액 As Double
    Public 대변금액 As Double
    Public 잔액 As Double
    Public 일마감여부 As String
    Public 폐기여부 As String

    ''' <summary>
    ''' Read only by 일마감: a non-empty site code selects that site's database through cls사업장정보, and
    ''' only that database is processed.
    ''' </summary>
    Public 조건_사업장코드 As String = ""
    ''' <summary>
    ''' When True and no site code is set, 일마감 walks every database listed in the 사업장정보 table;
    ''' otherwise it stops after the one matching database.
    ''' </summary>
    Public 조건_b통합집계 As Boolean = False

    ''' <summary>
    ''' Shared so that static and instance code can name the table without an object; every
    ''' statement in this class that touches 계정일계 builds its SQL from this field.
    ''' </summary>
    Public Shared TBLNAME_계정일계 As String = "계정일계"

    ''' <summary>
    ''' The 'N' flags match the column defaults in create계정일계, and DateTime.MinValue serves as an
    ''' unset 거래일자.
    ''' </summary>
    Public Sub New(Optional ByVal ascr_id As String = "")
        With Me
            .scrid = ascr_id
            .myID = "계정일계"
            .ID = 0
            .계정코드 = ""
            .거래일자 = DateTime.Parse("0001-01-01")
            .자료종류 = "2"
            .전표번호 = 0
            .차변금액 = 0
            .대변금액 = 0
            .잔액 = 0
            .일마감여부 = "N"
            .폐기여부 = "N"
        End With
    End Sub
    '계정과목 테이블을 생성한다.
    Public Shared Function create계정일계(ByVal scrid As String) As Boolean
        ' b_result is not changed after this point, and any exception from CREATE TABLE is caught
        ' and ignored, so a True result means only that the availability check passed.
        Dim b_result As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Try
            ' The check runs before any command is allocated, so this early return needs no
            ' resetodbcCmd.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            Call setodbcCmd(odbcCmd, odbcReader)

            ' The statement is one string assembled column by column, and each column fragment
            ' carries its own trailing comma.
            Dim strSQL As String = "CREATE TABLE " & TBLNAME_계정일계
            strSQL = strSQL & "("
            ' g_작업환경.DB종류 picks the identity syntax: AUTO_INCREMENT for MYSQL, and the SQL Server
            ' form IDENTITY(1,1) for any other value.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID         INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "사업장코드     VARCHAR (10)  NULL ,"
            strSQL = strSQL & "계정코드       VARCHAR (24)  NOT NULL DEFAULT '' ,"
            strSQL = strSQL & "거래일자       datetime NOT NULL ,"
            strSQL = strSQL & "자료종류       char (1)  NOT NULL DEFAULT '0',"
            ' g_strFloat is appended with nothing after it, so it has to supply both the numeric
            ' column type and the separating comma.
            strSQL = strSQL & "차변금액       " & g_strFloat
            strSQL = strSQL & "대변금액       " & g_strFloat
            strSQL = strSQL & "잔액           " & g_strFloat
            strSQL = strSQL & "일마감여부      VARCHAR (1)  NULL DEFAULT 'N',"
            strSQL = strSQL & "폐기여부        VARCHAR (1)  NULL DEFAULT 'N',"
            ' Because ID is part of the primary key, several rows may share the same 거래일자, 자료종류
            ' and 계정코드, while the UNIQUE constraint keeps ID unique on its own. The upserts below
            ' get one row per key only by checking before they insert.
            strSQL = strSQL & "CONSTRAINT PK_계정일계 PRIMARY KEY (거래일자, 자료종류, 계정코드, ID),"
            strSQL = strSQL & "CONSTRAINT U1_계정일계 UNIQUE (ID)"
            ' g_strCHARSET follows the closing parenthesis, where table options go.
            strSQL = strSQL & ") " & g_strCHARSET
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        ' Runs both on success and on the path where the exception was ignored.
        Call resetodbcCmd(odbcCmd, odbcReader)
        Return b_result
    End Function
    ''' <summary>
    ''' Writes the instance's 계정코드 and amounts as the opening balance.
    ''' </summary>
    Public Function write기초잔액() As Boolean
        Return write기초잔액(Me.계정코드, Me.차변금액, Me.대변금액, Me.잔액)
    End Function
    ''' <summary>
    ''' Upserts the opening-balance row, the one dated cls기준일자종류.기초 with 자료종류 cls자료종류.기초. If the row
    ''' exists, its three amounts are replaced by the arguments; otherwise a row is inserted with
    ''' them. Failures are shown in a message box and return False rather than being thrown.
    ''' </summary>
    Public Function write기초잔액(ByVal str계정코드 As String, ByVal d차변금액 As Double, ByVal d대변금액 As Double, ByVal d잔액 As Double) As Boolean
        Dim b_result As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader = Nothing
        Try
            ' Unlike the setodbcCmd-based methods, the command is created directly on
            ' g_odbcConnection and enlisted in g_odbcTrans, so it runs inside whatever transaction
            ' the caller opened.
            odbcCmd = g_odbcConnection.CreateCommand()
            odbcCmd.Transaction = g_odbcTrans
            With odbcCmd
                .Parameters.Clear()
                ' ODBC binds parameters to each ? by position, not by name. This one parameter
                ' serves the select and, because the collection is not cleared, also the update or
                ' insert; each statement has exactly one ?.
                .Parameters.AddWithValue("@계정코드", str계정코드)
                .CommandText = "select * from " & TBLNAME_계정일계 & " where 계정코드=?" & _
                               " and 거래일자=" & DATE_QT & _
                               cls기준일자종류.기초 & DATE_QT & _
                               " and 자료종류='" & cls자료종류.기초 & "'"
                odbcReader = .ExecuteReader
                If odbcReader.HasRows = True Then
                    ' The reader is closed before CommandText is replaced and the same command is
                    ' executed again.
                    odbcReader.Close()
                    '기존 기초잔액에 대체계정으로 차변에서 상계되었던 
                    '금액을 더하다.
                    .CommandText = "update " & TBLNAME_계정일계 & _
                                   " set 차변금액=" & d차변금액 & _
                                   ", 대변금액=" & d대변금액 & _
                                   ",잔액=" & d잔액 & _
                                    " where 계정코드=?" & _
                                    " and 거래일자=" & DATE_QT & _
                                    cls기준일자종류.기초 & DATE_QT & _
                                    " and 자료종류='" & cls자료종류.기초 & "'"
                Else
                    odbcReader.Close()
                    .CommandText = "insert into " & TBLNAME_계정일계 & _
                                   "(계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액)" & _
                                   " values (" & _
                                   "?" & _
                                   ", " & DATE_QT & _
                                   cls기준일자종류.기초 & DATE_QT & _
                                   ", '" & cls자료종류.기초 & "'" & _
                                   ", " & d차변금액 & _
                                   ", " & d대변금액 & _
                                   ", " & d잔액 & _
                                   ")"
                End If
                ' Amounts are spliced into the SQL text as literals; only 계정코드 goes through a
                ' parameter.
                .ExecuteNonQuery()
                .Dispose()
            End With

        Catch ex As Exception
            b_result = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        ' Covers the path where an exception left the reader open.
        If Not odbcReader Is Nothing Then
            If odbcReader.IsClosed = False Then
                odbcReader.Close()
            End If
        End If
        odbcReader = Nothing
        odbcCmd = Nothing

        Return b_result
    End Function
    ''' <summary>
    ''' Loads the opening balance for the instance's own 계정코드.
    ''' </summary>
    Public Function get기초잔액() As Boolean
        Return get기초잔액(Me.계정코드)
    End Function
    ''' <summary>
    ''' Fills 차변금액, 대변금액 and 잔액 from the opening-balance row and resets 일마감여부 to 'N'. With no row,
    ''' all three become 0, so a missing opening balance reads as zero. Errors are shown and return
    ''' False.
    ''' </summary>
    Public Function get기초잔액(ByVal str계정코드 As String) As Boolean
        Dim b_result As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader = Nothing
        Try
            odbcCmd = g_odbcConnection.CreateCommand()
            With odbcCmd
                .Parameters.Clear()
                .Parameters.AddWithValue("@계정코드", str계정코드)
                .CommandText = "select * from " & TBLNAME_계정일계 & " where 계정코드=?" & _
                               " and 거래일자=" & DATE_QT & _
                               cls기준일자종류.기초 & DATE_QT & _
                               " and 자료종류='" & cls자료종류.기초 & "'"
                odbcReader = .ExecuteReader()
                If odbcReader.HasRows = True Then
                    ' Only the first row is read; if several opening rows exist for the account,
                    ' the database's return order decides which one is used.
                    odbcReader.Read()
                    Me.차변금액 = cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("차변금액")), "D")
                    Me.대변금액 = cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("대변금액")), "D")
                    Me.잔액 = cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("잔액")), "D")
                    Me.일마감여부 = "N"
                Else
                    Me.차변금액 = 0
                    Me.대변금액 = 0
                    Me.잔액 = 0
                    Me.일마감여부 = "N"
                End If
                odbcReader.Close()
                .Dispose()
            End With

        Catch ex As Exception
            b_result = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        If Not odbcReader Is Nothing Then
            If odbcReader.IsClosed = False Then
                odbcReader.Close()
            End If
        End If
        odbcReader = Nothing
        odbcCmd = Nothing

        Return b_result
    End Function
    ''' <summary>
    ''' Sums 계정일계 for the given accounts from the opening date (cls기준일자종류.get기초일자) through dt거래일자
    ''' inclusive, over every 자료종류 that sorts at or below cls자료종류.일계. The signed net is returned in
    ''' d계정잔액. Failures are rethrown as a new Exception that carries only the original text.
    ''' </summary>
    Public Function get누계잔액(ByVal dt거래일자 As DateTime, ByVal 계정코드() As String, ByRef d계정잔액 As Double) As Boolean
        Dim b_result As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim d대변합계금액 As Double
        Dim d차변합계금액 As Double
        Dim str차대변구분 As String
        Dim index As Integer
        Dim 조건계정들 As String
        Dim 조건_기간 As String

        Try
            Call setodbcCmd(odbcCmd, odbcReader)
            '대변금액 합계 구하기
            '시작일자 ~ 마지막날짜까지 계정의 합을 구한다.
            조건계정들 = ""
            ' The placeholders are added in the same order as the parameters, because ODBC matches
            ' them by position; the names @계정코드0, @계정코드1 are not used for binding. For codes
            ' {"101","102"}, the filter becomes ( 계정코드=? or  계정코드=?), bound to 101 and then 102.
            odbcCmd.Parameters.Clear()
            ' An empty array gives UBound -1, so no account filter is built, and the later lookup
            ' of 계정코드(0) then fails. At least one code is therefore required.
            For index = 0 To Microsoft.VisualBasic.UBound(계정코드)
                If 조건계정들 <> "" Then
                    조건계정들 = 조건계정들 & " or "
                End If
                조건계정들 = 조건계정들 & " 계정코드=?"
                odbcCmd.Parameters.AddWithValue("@계정코드" & index, 계정코드(index))
            Next
            If 조건계정들 <> "" Then
                조건계정들 = "(" & 조건계정들 & ")"
            End If
            조건_기간 = " 거래일자 >=" & cls기준일자종류.get기초일자() & _
                         " and 거래일자 <= " & cls공통.getStrDate(dt거래일자, True) & _
                         " and 자료종류 <='" & cls자료종류.일계 & "'"
            ' 자료종류 is compared as text, so <= keeps every single-character kind that sorts at or
            ' before the value of cls자료종류.일계, not just that one kind.
            If 조건계정들 <> "" Then
                조건_기간 = 조건_기간 & " and " & 조건계정들
            End If
            ' An aggregate without GROUP BY returns one row even when nothing matches, with NULL
            ' sums, and those NULLs are what reach checknull below.
            odbcCmd.CommandText = "select" & _
                                  " sum(차변금액) as 차변합계금액" & _
                                  ", sum(대변금액) as 대변합계금액" & _
                                  ", sum(잔액) as 잔액합계" & _
                                  " from " & cls계정일계.TBLNAME_계정일계 & _
                                  " where " & 조건_기간
            odbcReader = odbcCmd.ExecuteReader()

            d대변합계금액 = 0
            d차변합계금액 = 0
            d계정잔액 = 0
            If odbcReader.HasRows = True Then
                odbcReader.Read()
                d차변합계금액 = cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("차변합계금액")), "D")
                d대변합계금액 = cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("대변합계금액")), "D")
                ' The summed 잔액 sits in d계정잔액 only briefly: the Select Case below overwrites it in
                ' every case, since Case Else covers all other values.
                d계정잔액 = cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("잔액합계")), "D")
            End If
            odbcReader.Close()
            odbcCmd.Parameters.Clear()
            ' The side is looked up for the first code only, so all the listed accounts are netted
            ' as if they were on that side.
            odbcCmd.Parameters.AddWithValue("@계정코드", 계정코드(0))
            odbcCmd.CommandText = "select 차대변구분 from " & cls계정과목.TBLNAME_계정과목 & " where 계정코드=?"
            odbcReader = odbcCmd.ExecuteReader()
            If odbcReader.HasRows = True Then
                odbcReader.Read()
                str차대변구분 = cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("차대변구분")), "S")
            End If
            odbcReader.Close()
            ' Worked example: sums of 차변 500 and 대변 200 give 300 for a debit-side account and -300
            ' for a credit-side one. An unknown side, or no 계정과목 row (str차대변구분 stays Nothing),
            ' falls to Case Else and is treated as debit.
            Select Case str차대변구분
                Case cls차대변구분.차변
                    d계정잔액 = d차변합계금액 - d대변합계금액
                Case cls차대변구분.대변
                    d계정잔액 = d대변합계금액 - d차변합계금액
                Case Else
                    d계정잔액 = d차변합계금액 - d대변합계금액
            End Select

        Catch ex As Exception
            ' Cleanup runs before the wrapped exception is raised; the original exception type is
            ' lost, and only its ToString text survives.
            b_result = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)
        Return b_result
    End Function
    ''' <summary>
    ''' Nets the selected accounts from January 1 of dt기준일자's year up to dt기준일자, which gives the
    ''' balance brought forward to that day, or through that day when b날짜포함 is True. It uses the
    ''' same first-account sign rule and the same error wrapping as get누계잔액.
    ''' </summary>
    Public Function get집계잔액(ByVal strArray계정코드() As String, _
                             ByVal dt기준일자 As DateTime, _
                             ByRef d계정잔액 As Double, _
                             Optional ByVal b날짜포함 As Boolean = False) As Boolean
        Dim b_result As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim d대변합계금액 As Double
        Dim d차변합계금액 As Double
        Dim str차대변구분 As String

        Dim strDate시작일자 As String
        Dim index As Integer
        Dim 조건계정들 As String
        Dim 조건_기간 As String
        Dim 조건_날짜포함연산자_start As String
        Dim 조건_날짜포함연산자_end As String
        Try
            Call setodbcCmd(odbcCmd, odbcReader)
            '
            '1. 시작일~말일까지 월별로(차변-대변)합계금액을 구한다.
            '2. 저월 말일까지 계정의 (차변-대변)합을 구하여 1월의 기초잔액을 구한다.
            '3. 순차적으로 월의 합계금액을 구하여 기초잔액과 더한다.
            '"1-1-1"일의 기초잔액을 구한다.
            strDate시작일자 = DATE_QT & Format(dt기준일자.Year, "0000") & "-01-01" & DATE_QT

            '올해시작부터 지정한 기준일까지 기초금액을 구한다.
            '시작일 <= 해당월 찾기
            조건계정들 = ""
            odbcCmd.Parameters.Clear()
            For index = 0 To Microsoft.VisualBasic.UBound(strArray계정코드)
                If 조건계정들 <> "" Then
                    조건계정들 = 조건계정들 & " or "
                End If
                조건계정들 = 조건계정들 & " 계정코드=?"
                odbcCmd.Parameters.AddWithValue("@계정코드" & index, strArray계정코드(index))
            Next
            ' After this block the two names swap roles: 조건_기간 keeps the account filter, and 조건계정들
            ' is rebuilt as the whole WHERE clause.
            If 조건계정들 <> "" Then
                조건계정들 = "(" & 조건계정들 & ")"
            End If
            조건_기간 = 조건계정들
            조건_날짜포함연산자_start = " < "
            조건_날짜포함연산자_end = " <= "
            ' There are three outcomes. With b날짜포함, the day itself is included (거래일자 <= day, 자료종류
            ' <= 일계). Without it, an ordinary day is excluded (거래일자 < day, 자료종류 <= 일계). On January
            ' 1 without b날짜포함, the range is that single day and only kind 일계 is kept, because 거래일자
            ' < January 1 combined with >= January 1 would match nothing. The lower bound is a
            ' yyyy-01-01 literal, while the upper bound uses ToShortDateString.
            If b날짜포함 = True Or (dt기준일자.Month = 1 And dt기준일자.Day = 1) Then
                조건_날짜포함연산자_start = " <= "
            End If
            If b날짜포함 = False And (dt기준일자.Month = 1 And dt기준일자.Day = 1) Then
                조건_날짜포함연산자_end = " = "
            End If
            조건계정들 = " 거래일자 >= " & strDate시작일자 & _
                         " and 거래일자  " & 조건_날짜포함연산자_start & DATE_QT & dt기준일자.ToShortDateString & DATE_QT & _
                         " and 자료종류 " & 조건_날짜포함연산자_end & "'" & cls자료종류.일계 & "'"
            If 조건_기간 <> "" Then
                조건계정들 = 조건계정들 & " and " & 조건_기간
            End If

            odbcCmd.CommandText = "select" & _
                                  " sum(차변금액) as 차변금액" & _
                                  ", sum(대변금액) as 대변금액" & _
                                  " from " & cls계정일계.TBLNAME_계정일계 & _
                                  " where " & 조건계정들
            odbcReader = odbcCmd.ExecuteReader()

            d차변합계금액 = 0
            d대변합계금액 = 0
            ' With no GROUP BY, one row always comes back, and NULL sums pass through checknull.
            If odbcReader.HasRows = True Then
                odbcReader.Read()
                d차변합계금액 = cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("차변금액")), "D")
                d대변합계금액 = cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("대변금액")), "D")
            End If
            odbcReader.Close()
            odbcCmd.Parameters.Clear()
            ' As in get누계잔액, the first code's side decides the sign for all the codes, and an
            ' unknown side falls back to debit.
            odbcCmd.Parameters.AddWithValue("@계정코드", strArray계정코드(0))
            odbcCmd.CommandText = "select 차대변구분 from " & cls계정과목.TBLNAME_계정과목 & " where 계정코드=?"
            odbcReader = odbcCmd.ExecuteReader()
            If odbcReader.HasRows = True Then
                odbcReader.Read()
                str차대변구분 = cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("차대변구분")), "S")
            End If
            odbcReader.Close()
            Select Case str차대변구분
                Case cls차대변구분.차변
                    '순기초
                    d계정잔액 = d차변합계금액 - d대변합계금액
                Case cls차대변구분.대변
                    d계정잔액 = d대변합계금액 - d차변합계금액
                Case Else
                    d계정잔액 = d차변합계금액 - d대변합계금액
            End Select

        Catch ex As Exception
            Call resetodbcCmd(odbcCmd, odbcReader)
            b_result = False
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)
        Return b_result
    End Function
    ''' <summary>
    ''' This overload selects accounts through 계정과목 instead of a code list. str구분 chooses whether
    ''' str그룹식별자 is matched against 계정대분류, 그룹식별자 or 계정코드, and the side comes from the same joined
    ''' query rather than from a second lookup.
    ''' </summary>
    Public Function get집계잔액(ByVal str그룹식별자 As String, ByVal str구분 As String, _
                                ByVal dt기준일자 As DateTime, _
                                ByRef d계정잔액 As Double, _
                                Optional ByVal b날짜포함 As Boolean = False) As Boolean
        Dim b_result As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim dbCmd As String
        Dim dbCmd_date시작일자 As String
        ' Here _end applies to 거래일자 and _start to 자료종류, the reverse of the other overload, but the
        ' three outcomes are the same: the day included, the day excluded, or January 1 alone
        ' restricted to kind 일계.
        Dim 조건_날짜포함연산자_start, 조건_날짜포함연산자_end As String
        Dim d대변합계금액 As Double
        Dim d차변합계금액 As Double
        Dim str차대변구분 As String

        조건_날짜포함연산자_start = " <= "
        dbCmd_date시작일자 = DATE_QT & Format(dt기준일자.Year, "0000") & "-01-01" & DATE_QT

        Try

            Call setodbcCmd(odbcCmd, odbcReader)

            조건_날짜포함연산자_end = "<"
            If b날짜포함 = True Or (dt기준일자.Month = 1 And dt기준일자.Day = 1) Then
                조건_날짜포함연산자_end = "<="
            End If
            If b날짜포함 = False And (dt기준일자.Month = 1 And dt기준일자.Day = 1) Then
                조건_날짜포함연산자_start = " = "
            End If

            ' The LEFT JOIN is filtered on 계정 columns in the WHERE clause, so only 일계 rows that
            ' have a matching 계정과목 row are summed.
            dbCmd = "select 계정.차대변구분, sum(일계.차변금액) as 차변금액합계, sum(일계.대변금액) as 대변금액합계" & _
                    " from " & TBLNAME_계정일계 & " as 일계" & _
                    " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정" & _
                    "   on (일계.계정코드=계정.계정코드)"
            odbcCmd.Parameters.Clear()
            ' str구분 must be 분류, 그룹, 계정 or empty. Any other value adds no WHERE, and the " and ..."
            ' text appended next then leaves the statement invalid, which surfaces as a rethrown
            ' exception.
            Select Case str구분
                Case cls조건구분.분류
                    dbCmd = dbCmd & " where 계정.계정대분류=?"
                    odbcCmd.Parameters.AddWithValue("@그룹식별자", str그룹식별자)
                Case cls조건구분.그룹
                    dbCmd = dbCmd & " where 계정.그룹식별자=?"
                    odbcCmd.Parameters.AddWithValue("@그룹식별자", str그룹식별자)
                Case cls조건구분.계정, ""
                    dbCmd = dbCmd & " where 계정.계정코드=?"
                    odbcCmd.Parameters.AddWithValue("@그룹식별자", str그룹식별자)
            End Select
            dbCmd = dbCmd & _
                            " and 일계.거래일자 >=" & dbCmd_date시작일자 & _
                            " and 일계.거래일자 " & 조건_날짜포함연산자_end & _
                            " " & DATE_QT & dt기준일자.ToShortDateString & DATE_QT & _
                            " and 일계.자료종류 " & 조건_날짜포함연산자_start & _
                            "'" & cls자료종류.일계 & "'"
            ' Grouping by 차대변구분 yields one row per side. Only the first row is read, so the
            ' selection is expected to fall on one side. With no match there are no rows at all;
            ' the sums stay 0 and the result is 0.
            dbCmd = dbCmd & " group by 계정.차대변구분"

            odbcCmd.CommandText = dbCmd
            odbcReader = odbcCmd.ExecuteReader()

            d차변합계금액 = 0
            d대변합계금액 = 0
            str차대변구분 = ""
            If odbcReader.HasRows = True Then
                odbcReader.Read()
                d차변합계금액 = cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("차변금액합계")), "D")
                d대변합계금액 = cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("대변금액합계")), "D")
                str차대변구분 = cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("차대변구분")), "S")
            End If
            odbcReader.Close()

            Select Case str차대변구분
                Case cls차대변구분.차변
                    '순기초
                    d계정잔액 = d차변합계금액 - d대변합계금액
                Case cls차대변구분.대변
                    d계정잔액 = d대변합계금액 - d차변합계금액
                Case Else
                    d계정잔액 = d차변합계금액 - d대변합계금액
            End Select

        Catch ex As Exception
            Call resetodbcCmd(odbcCmd, odbcReader)
            b_result = False
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)
        Return b_result
    End Function


    ''' <summary>
    ''' Rebuilds the current-balance rows. It deletes every row dated cls기준일자종류.현재 with 자료종류
    ''' cls자료종류.현재, then inserts one row per account holding its totals from the opening date
    ''' through the 현재 date, over the kinds at or below 일계. Rerunning it replaces those rows rather
    ''' than doubling them. Failures are rethrown.
    ''' </summary>
    Public Function update현재계정잔액(ByVal scrid As String, Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        Dim b_result As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Dim odbcCmd_update As Odbc.OdbcCommand
        Dim odbcReader_update As Odbc.OdbcDataReader

        Dim odbcDaptor_load As New Odbc.OdbcDataAdapter
        Dim odbcDS_load As New DataSet

        Dim odbcDR As DataRow
        Dim d대변누계금액, d차변누계금액, d잔액 As Double

        Dim index As Integer
        Dim dbcmd_date기초, dbcmd_date현재 As String
        Dim recordCount As Integer

        dbcmd_date기초 = DATE_QT & cls기준일자종류.기초 & DATE_QT
        dbcmd_date현재 = DATE_QT & cls기준일자종류.현재 & DATE_QT

        Try
            Call setodbcCmd(odbcCmd, odbcReader)
            ' The 900-second timeout also covers the grouped select, which reuses this command
            ' through the adapter.
            odbcCmd.CommandTimeout = 900
            odbcCmd.CommandText = "delete from " & TBLNAME_계정일계 & _
                                   " where 거래일자 =" & DATE_QT & cls기준일자종류.현재 & DATE_QT & _
                                   " and 자료종류='" & cls자료종류.현재 & "'"
            odbcCmd.ExecuteNonQuery()

            ' A second command does the inserts, so odbcCmd stays the adapter's select command.
            Call setodbcCmd(odbcCmd_update, odbcReader_update)


            '거래일자 -> 계정코드 -> 자료종류별 집계
            '그러나 전표번호별 입력이 이루어진다.
            '그러므로 수정, 삭제, 추가로 월집계값 재계산이 발생한다.
            With odbcCmd
                .CommandText = "select 일계.계정코드, 계정.차대변구분 ,sum(일계.차변금액) as 차변누계금액, sum(일계.대변금액) as 대변누계금액" & _
                                " from " & cls계정일계.TBLNAME_계정일계 & " as 일계" & _
                                " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on 일계.계정코드=계정.계정코드" & _
                                " where 일계.거래일자 >=" & dbcmd_date기초 & _
                                " and 일계.거래일자 <=" & dbcmd_date현재 & _
                                " and 일계.자료종류 <= '" & cls자료종류.일계 & "'" & _
                                " group by 일계.계정코드,계정.차대변구분"
                odbcDaptor_load.SelectCommand = odbcCmd
                ' Fill reads all the grouped rows into memory before any insert runs, so no reader
                ' is open on the connection during the inserts.
                odbcDaptor_load.Fill(odbcDS_load, "계정일계")

                recordCount = odbcDS_load.Tables("계정일계").Rows.Count
                If recordCount > 0 Then
                    For index = 0 To recordCount - 1
                        odbcDR = odbcDS_load.Tables("계정일계").Rows(index)
                        d차변누계금액 = cls공통.checknull(odbcDR.Item("차변누계금액"), "D")
                        d대변누계금액 = cls공통.checknull(odbcDR.Item("대변누계금액"), "D")
                        ' Unlike get누계잔액, any side other than 차 here takes the credit-side
                        ' formula. Example: 차변 1,000 and 대변 300 store 잔액 700 for a debit account
                        ' and -700 otherwise.
                        If Trim(cls공통.checknull(odbcDR.Item("차대변구분"), "S")) = cls차대변구분.차변 Then
                            d잔액 = d차변누계금액 - d대변누계금액
                        Else
                            d잔액 = d대변누계금액 - d차변누계금액
                        End If
                        With odbcCmd_update
                            .Parameters.Clear()
                            .Parameters.AddWithValue("@계정코드", cls공통.checknull(odbcDR.Item("계정코드"), "S"))
                            ' Each row is dated with the literal 현재 date and flagged 일마감여부 'N'.
                            .CommandText = "insert into " & TBLNAME_계정일계 & _
                                            " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액, 일마감여부)" & _
                                            " values (?" & _
                                            "," & DATE_QT & cls기준일자종류.현재 & DATE_QT & _
                                            ", '" & cls자료종류.현재 & "'" & _
                                            ", " & d차변누계금액 & _
                                            ", " & d대변누계금액 & _
                                            ", " & d잔액 & _
                                            ", 'N'" & _
                                            ")"
                            .ExecuteNonQuery()
                        End With
                    Next   'i=0 to recordCount-1
                End If       'recordCount>0
                odbcDS_load.Clear()
            End With

        Catch ex As Exception
            b_result = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Call resetodbcCmd(odbcCmd_update, odbcReader_update)
            Throw New Exception(ex.ToString)
        End Try

        odbcDS_load = Nothing
        odbcDaptor_load = Nothing

        Call resetodbcCmd(odbcCmd, odbcReader)
        Call resetodbcCmd(odbcCmd_update, odbcReader_update)

        Return b_result
    End Function
    ''' <summary>
    ''' The closed flag lives in a marker row with 계정코드 cls계정코드.일마감 and 자료종류 cls자료종류.일마감여부; no row
    ''' means 'N'. Errors are shown and give False instead of being thrown.
    ''' </summary>
    Public Function get일마감여부(ByVal dt거래일자 As Date, ByRef str일마감여부 As String) As Boolean
        Dim b_result As Boolean = True
        ' Set before the query, so the caller sees 'N' when no marker row exists or when the query
        ' fails.
        str일마감여부 = "N"
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim sqlstring As String

        Try
            Call setodbcCmd(odbcCmd, odbcReader)

            sqlstring = "select * from " & TBLNAME_계정일계
            sqlstring = sqlstring & " where 계정코드='" & cls계정코드.일마감 & "'"
            ' The date literal here comes from ToShortDateString inside DATE_QT, whereas 일마감여부_설정
            ' writes the marker through cls공통.getStrDate; both are expected to denote the same
            ' day.
            sqlstring = sqlstring & " and 거래일자=" & DATE_QT & dt거래일자.ToShortDateString & DATE_QT
            sqlstring = sqlstring & " and 자료종류='" & cls자료종류.일마감여부 & "'"
            odbcCmd.CommandText = sqlstring
            odbcReader = odbcCmd.ExecuteReader()
            If odbcReader.HasRows = True Then
                odbcReader.Read()
                str일마감여부 = cls공통.checknull(odbcReader("일마감여부"), "S")
            End If
            odbcReader.Close()

        Catch ex As Exception
            b_result = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Call disErrMsg("", "오류가 발생되었습니다.", ex, 0)
        End Try
        Call resetodbcCmd(odbcCmd, odbcReader)

        Return b_result
    End Function
    ''' <summary>
    ''' Reports whether the opening-balance aggregation marker exists: a row dated get기초일자() with
    ''' 자료종류 cls자료종류.기초잔액집계여부. Only existence is tested; the 일마감여부 value that 기초잔액집계여부_기록 stores in
    ''' that row is not read. Unlike get일마감여부, this method rethrows failures.
    ''' </summary>
    Public Function get기초잔액집계여부() As Boolean
        Dim b_result As Boolean = False
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim sqlstring As String

        Try
            Call setodbcCmd(odbcCmd, odbcReader)

            sqlstring = "select * from " & TBLNAME_계정일계
            sqlstring = sqlstring & " where "
            ' get기초일자() is concatenated without DATE_QT, so it has to return a complete date
            ' literal itself; get누계잔액 uses it the same way.
            sqlstring = sqlstring & "   거래일자=" & cls기준일자종류.get기초일자()
            sqlstring = sqlstring & " and 자료종류='" & cls자료종류.기초잔액집계여부 & "'"
            odbcCmd.CommandText = sqlstring
            odbcReader = odbcCmd.ExecuteReader()
            If odbcReader.HasRows = True Then
                b_result = True
            End If
            odbcReader.Close()

        Catch ex As Exception
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)
        Return b_result
    End Function
    ''' <summary>
    ''' Reopens a day by setting its closing marker back to 'N'. It only updates: with no marker
    ''' row, nothing changes and True is still returned.
    ''' </summary>
    Public Function 일마감여부_초기화(ByVal dt거래일자 As Date) As Boolean
        Dim b_result As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim sqlstring As String
        Dim strDB As String

        ' Prefix example: DB명 acct with DB소유자 dbo gives acct.dbo., DB명 alone gives acct., and an
        ' empty DB명 gives no prefix.
        strDB = ""
        If DB명 <> "" Then
            strDB = DB명
            If DB소유자 <> "" Then
                strDB = strDB & "." & DB소유자
            End If
            strDB = strDB & "."
        End If

        Try
            Call setodbcCmd(odbcCmd, odbcReader)

            sqlstring = "update " & strDB & TBLNAME_계정일계
            sqlstring = sqlstring & " set 일마감여부='N'"
            sqlstring = sqlstring & " where 계정코드='" & cls계정코드.일마감 & "'"
            sqlstring = sqlstring & " and 거래일자=" & DATE_QT & dt거래일자.ToShortDateString & DATE_QT
            sqlstring = sqlstring & " and 자료종류='" & cls자료종류.일마감여부 & "'"
            odbcCmd.CommandText = sqlstring
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            b_result = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)

        Return b_result
    End Function
    '일마감 계정의 일마감여부를 설정한다.
    Public Function 일마감여부_설정(ByRef strDB명 As String, ByVal dt거래일자 As Date) As Boolean
        Dim b_result As Boolean = True
        Dim bData_exists As Boolean = False
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim sqlstring As String

        Try
            Call setodbcCmd(odbcCmd, odbcReader)

            sqlstring = "select 일마감여부 from " & strDB명 & TBLNAME_계정일계
            sqlstring = sqlstring & " where 계정코드='" & cls계정코드.일마감 & "'"
            sqlstring = sqlstring & " and 거래일자=" & cls공통.getStrDate(dt거래일자, True)
            sqlstring = sqlstring & " and 자료종류='" & cls자료종류.일마감여부 & "'"
            odbcCmd.CommandText = sqlstring
            odbcReader = odbcCmd.ExecuteReader()
            bData_exists = False
            If odbcReader.HasRows = True Then
                bData_exists = True
            End If
            odbcReader.Close()


            If bData_exists = True Then
                sqlstring = "update " & strDB명 & TBLNAME_계정일계
                sqlstring = sqlstring & " set 일마감여부='Y'"
                sqlstring = sqlstring & " where 계정코드='" & cls계정코드.일마감 & "'"
                sqlstring = sqlstring & " and 거래일자=" & cls공통.getStrDate(dt거래일자, True)
                sqlstring = sqlstring & " and 자료종류='" & cls자료종류.일마감여부 & "'"
            Else
                sqlstring = "insert into " & strDB명 & TBLNAME_계정일계
                sqlstring = sqlstring & "(계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)"
                sqlstring = sqlstring & "values ("
                sqlstring = sqlstring & "'" & cls계정코드.일마감 & "'"
                sqlstring = sqlstring & "," & cls공통.getStrDate(dt거래일자, True)
                sqlstring = sqlstring & ",'" & cls자료종류.일마감여부 & "'"
                sqlstring = sqlstring & ", 0, 0, 0"
                sqlstring = sqlstring & ",'Y', 'N'"
                sqlstring = sqlstring & ")"
            End If
            odbcCmd.CommandText = sqlstring
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            b_result = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)

        Return b_result
    End Function
    ''' <summary>
    ''' Closes a single day, the instance's 거래일자.
    ''' </summary>
    Public Function 일마감(ByVal scrid As String, _
                        ByVal b일마감여부설정 As Boolean, _
                        Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        Return 일마감(scrid, Me.거래일자, Me.거래일자, b일마감여부설정, sb1)
    End Function
    '현잔액을 계산하기 전에 전표입력데이터가 존재하는 일자들에 대하여
    '각 계정의 일계를 계산한다.
    '거래일자별 계정코드별 자료종류별로 거래금액의 
    '합계구하기
    Public Function 일마감(ByVal scrid As String, _
                            ByVal dt시작일자 As Date, _
                            ByVal dt종료일자 As Date, _
                            Optional ByVal b일마감여부설정 As Boolean = True, _
                            Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        ' Rebuilds the daily rows for dt시작일자..dt종료일자, a single date when the two are equal. The
        ' target is chosen first: 조건_사업장코드 picks that site's DB from cls사업장정보, otherwise
        ' g_작업환경.DB명 is used, plus .dbo on MSSQL. For each database, rows of 자료종류 '0' and '2' in
        ' the range are deleted, and one '2' row per date and account is inserted from the
        ' non-discarded '0' rows of 계정원장, flagged 'Y'. With b일마감여부설정, each date encountered gets
        ' its closing marker.
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcCmd_insert As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim dt이전거래일자 As Date
        Dim pb As ProgressBar
        Dim strDB_lookup() As String
        Dim strDB_사업장명() As String

        Dim odbcTableAdaptor_사업장DB As Odbc.OdbcDataAdapter
        Dim table_사업장DB As DataTable
        Dim odbcDaptor_load As Odbc.OdbcDataAdapter
        Dim odbcDS_load As DataSet
        Dim odbcDR As DataRow
        Dim dt거래일자 As Date
        Dim d대변누계금액, d차변누계금액, d잔액 As Double

        Dim b_result As Boolean
        Dim b진행표시 As Boolean
        Dim index As Integer
        Dim recordCount As Integer
        Dim iter_사업장DB As Integer
        Dim iter_max_사업장DB As Integer
        Dim dbCmd As String
        Dim strDB As String

        odbcDaptor_load = New Odbc.OdbcDataAdapter
        odbcDS_load = New DataSet
        odbcTableAdaptor_사업장DB = New Odbc.OdbcDataAdapter
        table_사업장DB = New DataTable
        b_result = True
        b진행표시 = False

        Dim 사업장정보 As New cls사업장정보("")
        strDB = ""

        Try
            ' When a status bar is given, a 300-pixel progress bar is parented onto it and is
            ' hidden again at the end.
            If Not sb1 Is Nothing Then
                b진행표시 = True
                pb = New ProgressBar
                pb.Left = 4
                pb.Top = 4
                pb.Height = 16
                pb.Width = 300
                pb.Minimum = 0
                pb.Maximum = 100
                pb.Value = 0
                pb.Parent = sb1
            End If

            If 조건_사업장코드 <> "" Then
                If 사업장정보.read레코드(조건_사업장코드) = False Then
                    ' If the site record cannot be read, Exit Try skips all processing and the
                    ' method still returns True.
                    Exit Try
                End If
                strDB = 사업장정보.DB명
                If 사업장정보.DB소유자명 <> "" Then
                    strDB = strDB & "." & 사업장정보.DB소유자명
                End If
            Else
                strDB = g_작업환경.DB명
                ' On MSSQL the owner part .dbo is added; other databases get DB명 alone, and the
                ' dot is appended next.
                If g_작업환경.DB종류 = "MSSQL" Then
                    strDB = strDB & ".dbo"
                End If
            End If
            strDB = strDB & "."

            Call setodbcCmd(odbcCmd, odbcReader)
            Call setodbcCmd(odbcCmd_insert, odbcReader)
            odbcCmd.CommandTimeout = 900
            odbcCmd_insert.CommandTimeout = 60

            '사업장별 DB 목록
            dbCmd = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
            ' Every site database is listed in the same DB.owner. form as strDB, so the two can be
            ' compared below.
            dbCmd = dbCmd & " ORDER BY 사업장코드"
            odbcCmd.CommandText = dbCmd
            odbcTableAdaptor_사업장DB.SelectCommand = odbcCmd
            odbcTableAdaptor_사업장DB.Fill(table_사업장DB)
            If table_사업장DB.Rows.Count > 0 Then
                ReDim strDB_lookup(table_사업장DB.Rows.Count - 1)
                ReDim strDB_사업장명(table_사업장DB.Rows.Count - 1)
                For index = 0 To table_사업장DB.Rows.Count - 1
                    odbcDR = table_사업장DB.Rows(index)
                    If cls공통.checknull(odbcDR.Item("DB소유자명"), "S") <> "" Then
                        strDB_lookup(index) = cls공통.checknull(odbcDR.Item("DB명"), "S") & "." & cls공통.checknull(odbcDR.Item("DB소유자명"), "S")
                    Else
                        strDB_lookup(index) = cls공통.checknull(odbcDR.Item("DB명"), "S")
                    End If
                    strDB_lookup(index) &= "."
                    strDB_사업장명(index) = cls공통.checknull(odbcDR.Item("사업장명"), "S")
                Next
            End If
            table_사업장DB.Clear()

            iter_사업장DB = 0
            iter_max_사업장DB = -1
            ' With no site rows, strDB_lookup stays Nothing and iter_max_사업장DB is -1, so the loop
            ' below processes nothing.
            If Not strDB_lookup Is Nothing Then
                iter_max_사업장DB = Microsoft.VisualBasic.UBound(strDB_lookup)
            End If

            '통합집계가 아니면 해당 사업장 DB부터 처리한다.
            If 조건_사업장코드 <> "" Or 조건_b통합집계 = False Then
                For iter_사업장DB = 0 To iter_max_사업장DB
                    If strDB_lookup(iter_사업장DB).ToLower = strDB.ToLower Then
                        Exit For
                    End If
                Next
            End If

            Do
                If iter_사업장DB > iter_max_사업장DB Then
                    Exit Do
                End If
                strDB = strDB_lookup(iter_사업장DB)

                ' Clearing the range before inserting makes the rebuild repeatable; both the '0'
                ' and the '2' rows of 계정일계 in the range are removed.
                dbCmd = "delete from " & strDB & TBLNAME_계정일계
                If dt시작일자 = dt종료일자 Then
                    dbCmd = dbCmd & " where 거래일자=" & cls공통.getStrDate(dt시작일자, True)
                Else
                    dbCmd = dbCmd & " where 거래일자 >=" & cls공통.getStrDate(dt시작일자, True)
                    dbCmd = dbCmd & " and 거래일자 <=" & cls공통.getStrDate(dt종료일자, True)
                End If
                dbCmd = dbCmd & " and (자료종류='0' or 자료종류='2')"
                odbcCmd.CommandText = dbCmd
                odbcCmd.ExecuteNonQuery()

                ' The rows are grouped by date, account and side and ordered by date, so each
                ' date's rows arrive together and a change of date can trigger one marker write
                ' per date.
                dbCmd = "select 원장.거래일자,원장.계정코드, 계정.차대변구분"
                dbCmd = dbCmd & " ,sum(차변금액) as 차변누계금액, sum(대변금액) as 대변누계금액"
                dbCmd = dbCmd & " from " & strDB & cls계정원장.TBLNAME_계정원장 & " as 원장"
                dbCmd = dbCmd & " left join " & strDB & cls계정과목.TBLNAME_계정과목 & " as 계정 on 원장.계정코드=계정.계정코드"
                If dt시작일자 = dt종료일자 Then
                    dbCmd = dbCmd & " where 원장.거래일자=" & cls공통.getStrDate(dt시작일자, True)
                Else
                    dbCmd = dbCmd & " where 원장.거래일자 >=" & cls공통.getStrDate(dt시작일자, True)
                    dbCmd = dbCmd & " and 원장.거래일자 <=" & cls공통.getStrDate(dt종료일자, True)
                End If
                dbCmd = dbCmd & " and 원장.자료종류='0'"
                dbCmd = dbCmd & " and 원장.폐기여부='N'"
                dbCmd = dbCmd & " group by 원장.거래일자,원장.계정코드,계정.차대변구분"
                dbCmd = dbCmd & " order by 원장.거래일자"
                odbcCmd.CommandText = dbCmd
                odbcDaptor_load.SelectCommand = odbcCmd
                odbcDaptor_load.Fill(odbcDS_load, "계정원장")

                dt거래일자 = dt시작일자
                recordCount = odbcDS_load.Tables("계정원장").Rows.Count
                If recordCount > 0 Then
                    For index = 0 To recordCount - 1
                        ' The bar is refreshed only when the percentage is a multiple of 10: with
                        ' 50 rows that happens at indexes 0, 5, 10 and so on. DoEvents keeps the
                        ' window responsive.
                        If Not sb1 Is Nothing AndAlso CInt(index / recordCount * 100) Mod 10 = 0 Then
                            pb.Value = CInt(index / recordCount * 100)
                            Application.DoEvents()
                        End If
                        odbcDR = odbcDS_load.Tables("계정원장").Rows(index)
                        dt거래일자 = DateTime.Parse(cls공통.checknull(odbcDR.Item("거래일자"), "S"))
                        ' dt이전거래일자 starts at its default value, so index = 0 forces the first date
                        ' through; later rows trigger a marker write only when the date changes.
                        If index = 0 Or dt거래일자 <> dt이전거래일자 Then
                            If b일마감여부설정 = True Then
                                b_result = 일마감여부_설정(strDB, dt거래일자)
                                If b_result = False Then
                                    Exit For
                                End If
                            End If
                            dt이전거래일자 = dt거래일자
                        End If
                        d차변누계금액 = cls공통.checknull(odbcDR.Item("차변누계금액"), "D")
                        d대변누계금액 = cls공통.checknull(odbcDR.Item("대변누계금액"), "D")
                        If Trim(cls공통.checknull(odbcDR.Item("차대변구분"), "S")) = cls차대변구분.차변 Then
                            d잔액 = d차변누계금액 - d대변누계금액
                        Else
                            d잔액 = d대변누계금액 - d차변누계금액
                        End If
                        ' The date literal reuses the text read from the row, and 자료종류 is fixed at
                        ' '2'; the amounts are literals, and 계정코드 is the one parameter.
                        dbCmd = "insert into " & strDB & TBLNAME_계정일계
                        dbCmd = dbCmd & " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)"
                        dbCmd = dbCmd & " values (?"
                        dbCmd = dbCmd & "," & DATE_QT & cls공통.checknull(odbcDR.Item("거래일자"), "S") & DATE_QT
                        dbCmd = dbCmd & ",'2'"
                        dbCmd = dbCmd & ", " & d차변누계금액 & ", " & d대변누계금액 & ", " & d잔액
                        dbCmd = dbCmd & ", 'Y', 'N'"
                        dbCmd = dbCmd & ")"
                        odbcCmd_insert.Parameters.Clear()
                        odbcCmd_insert.Parameters.AddWithValue("@계정코드", cls공통.checknull(odbcDR.Item("계정코드"), "S"))
                        odbcCmd_insert.CommandText = dbCmd
                        odbcCmd_insert.ExecuteNonQuery()
                    Next
                End If
                ' The last date is marked again after the loop. When no ledger rows were found,
                ' dt거래일자 still equals dt시작일자, so the start date is marked closed anyway.
                If b일마감여부설정 = True Then
                    b_result = 일마감여부_설정(strDB, dt거래일자)
                End If
                odbcDS_load.Clear()

                iter_사업장DB = iter_사업장DB + 1
                ' Only a 통합집계 run without a site code continues to the next database, in 사업장코드
                ' order.
                If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Then
                    Exit Do
                End If
            Loop

        Catch ex As Exception
            b_result = False
            If Not sb1 Is Nothing Then
                pb.Visible = False
                sb1.Refresh()
            End If
            Call resetodbcCmd(odbcCmd, odbcReader)
            Call resetodbcCmd(odbcCmd_insert, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        odbcDS_load = Nothing
        odbcDaptor_load = Nothing
        Call resetodbcCmd(odbcCmd, odbcReader)
        Call resetodbcCmd(odbcCmd_insert, odbcReader)
        If Not sb1 Is Nothing Then
            pb.Visible = False
            sb1.Refresh()
        End If

        Return b_result
    End Function
    '월마감.
    '해당연도의 월을 추출하여 자료종류가 일계인 거래금액을 
    '합계를구하여 자료종류 월계로 대입한다.
    Public Function 월마감(ByVal scrid As String, _
                        ByVal dt시작연월 As Date, _
                        Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        ' Rebuilds one month of the current database in two stages. First the month's daily rows
        ' are rebuilt as 일마감 does for one database: '0' and '2' rows are cleared, and '2' rows are
        ' reinserted from 계정원장 with closing markers. Then the month's '3' rows are replaced by one
        ' row per account, dated on the month's last day, summing that month's '2' rows. Failures
        ' are rethrown with the SQL last held in dbCmd appended.
        Dim b_result As Boolean
        Dim b진행표시 As Boolean
        Dim odbcDR As DataRow
        Dim odbcDS_load As DataSet
        Dim dt거래일자 As Date
        Dim dt월시작일자, dt월종료일자 As Date
        Dim d대변누계금액, d잔액, d차변누계금액 As Double
        Dim i월 As Integer
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcCmd_insert As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim dt이전거래일자 As Date
        Dim odbcDaptor_load As New Odbc.OdbcDataAdapter
        odbcDS_load = New DataSet
        b_result = True
        b진행표시 = False
        Dim pb As ProgressBar
        Dim dbCmd As String
        ' strDB stays empty throughout, so the tables are unqualified and 일마감여부_설정 writes its
        ' markers in the default database.
        Dim strDB As String = ""
        Dim i년, index, recordCount As Integer

        Try
            i년 = dt시작연월.Year
            i월 = dt시작연월.Month
            ' The month's bounds come only from dt시작연월's year and month. The end day is
            ' DaysInMonth, so February of a leap year ends on 29.
            dt월시작일자 = DateTime.Parse(Format(i년, "0000") & "-" & Format(i월, "00") & "-" & "01")
            dt월종료일자 = DateTime.Parse(Format(i년, "0000") & "-" & Format(i월, "00") & "-" & Format(DateTime.DaysInMonth(i년, i월), "00"))

            If Not sb1 Is Nothing Then
                b진행표시 = True
                pb = cls공통.newProgressBar(Nothing)
                pb.Parent = sb1
            End If

            Call setodbcCmd(odbcCmd, odbcReader)
            Call setodbcCmd(odbcCmd_insert, odbcReader)

            dbCmd = "delete from " & TBLNAME_계정일계 & _
                    " where 거래일자 >=" & cls공통.getStrDate(dt월시작일자, True) & _
                    " and 거래일자 <=" & cls공통.getStrDate(dt월종료일자, True) & _
                    " and (자료종류='" & "0" & "' or 자료종류='" & "2" & "')"
            odbcCmd.CommandText = dbCmd
            odbcCmd.ExecuteNonQuery()

            dbCmd = "select 원장.거래일자,원장.계정코드, 계정.차대변구분 ,sum(차변금액) as 차변누계금액, sum(대변금액) as 대변누계금액" & _
                    " from " & cls계정원장.TBLNAME_계정원장 & " as 원장" & _
                    " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on 원장.계정코드=계정.계정코드" & _
                    " where 원장.거래일자 >=" & cls공통.getStrDate(dt월시작일자, True) & _
                    " and 원장.거래일자 <=" & cls공통.getStrDate(dt월종료일자, True) & _
                    " and 원장.자료종류='" & "0" & "'" & _
                    " and 원장.폐기여부='N'" & _
                    " group by 원장.거래일자,원장.계정코드,계정.차대변구분" & _
                    " order by 원장.거래일자"
            odbcCmd.CommandText = dbCmd
            odbcDaptor_load.SelectCommand = odbcCmd
            odbcDaptor_load.Fill(odbcDS_load, "계정원장")

            recordCount = odbcDS_load.Tables("계정원장").Rows.Count
            For index = 0 To recordCount - 1
                If Not sb1 Is Nothing AndAlso CInt(index / recordCount * 100) Mod 10 = 0 Then
                    pb.Value = CInt(index / recordCount * 100)
                    Application.DoEvents()
                End If
                odbcDR = odbcDS_load.Tables("계정원장").Rows(index)
                dt거래일자 = DateTime.Parse(cls공통.checknull(odbcDR.Item("거래일자"), "S"))
                If index = 0 Or dt거래일자 <> dt이전거래일자 Then
                    ' Unlike 일마감, closing markers are always written here, once per distinct date.
                    b_result = 일마감여부_설정(strDB, dt거래일자)
                    If b_result = False Then
                        Exit For
                    End If
                    dt이전거래일자 = dt거래일자
                End If
                d차변누계금액 = cls공통.checknull(odbcDR.Item("차변누계금액"), "D")
                d대변누계금액 = cls공통.checknull(odbcDR.Item("대변누계금액"), "D")
                If Trim(cls공통.checknull(odbcDR.Item("차대변구분"), "S")) = cls차대변구분.차변 Then
                    d잔액 = d차변누계금액 - d대변누계금액
                Else
                    d잔액 = d대변누계금액 - d차변누계금액
                End If
                odbcCmd_insert.Parameters.Clear()
                odbcCmd_insert.Parameters.AddWithValue("@계정코드", cls공통.checknull(odbcDR.Item("계정코드"), "S"))
                dbCmd = "insert into " & TBLNAME_계정일계 & _
                        " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)" & _
                        " values (?" & _
                        "," & DATE_QT & cls공통.checknull(odbcDR.Item("거래일자"), "S") & DATE_QT & _
                        ",'" & "2" & "'" & _
                        ", " & d차변누계금액 & _
                        ", " & d대변누계금액 & _
                        ", " & d잔액 & _
                        ", 'Y', 'N'" & _
                        ")"
                odbcCmd_insert.CommandText = dbCmd
                odbcCmd_insert.ExecuteNonQuery()
            Next
            ' The trailing marker write happens only when rows existed, so an empty month gets no
            ' marker.
            If recordCount > 0 Then
                b_result = 일마감여부_설정(strDB, dt거래일자)
            End If
            odbcDS_load.Clear()

            '월계 자료를 다시 만든다.
            odbcCmd.CommandText = "delete from " & TBLNAME_계정일계 & _
                                  " where 거래일자 >=" & cls공통.getStrDate(dt월시작일자, True) & _
                                  " and 거래일자 <=" & cls공통.getStrDate(dt월종료일자, True) & _
                                  " and 자료종류='" & "3" & "'"
            odbcCmd.ExecuteNonQuery()

            ' Monthly rows are rebuilt by an INSERT ... SELECT from the daily rows just written.
            ' Each daily 잔액 is already signed, so sum(잔액) is the account's net for the month.
            dbCmd = "insert into " & TBLNAME_계정일계
            dbCmd = dbCmd & " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)"
            dbCmd = dbCmd & "   (select 일계.계정코드"
            dbCmd = dbCmd & "   ," & cls공통.getStrDate(dt월종료일자, True)
            dbCmd = dbCmd & "   ,'3'"
            dbCmd = dbCmd & "   , sum(차변금액), sum(대변금액), sum(잔액)"
            dbCmd = dbCmd & "   , 'Y', 'N'"
            dbCmd = dbCmd & "    from " & TBLNAME_계정일계 & " 일계"
            dbCmd = dbCmd & "    where 일계.거래일자 >= " & cls공통.getStrDate(dt월시작일자, True)
            dbCmd = dbCmd & "    and 일계.거래일자 <= " & cls공통.getStrDate(dt월종료일자, True)
            dbCmd = dbCmd & "    and 일계.자료종류='2'"
            dbCmd = dbCmd & "    and 일계.폐기여부='N'"
            dbCmd = dbCmd & "    group by 일계.계정코드)"
            odbcCmd.CommandText = dbCmd
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            b_result = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Call resetodbcCmd(odbcCmd_insert, odbcReader)
            If Not sb1 Is Nothing AndAlso Not pb Is Nothing Then
                pb.Visible = False
                sb1.Refresh()
            End If
            ' dbCmd holds the last statement built in that variable, which is not always the one
            ' that failed; the '3' delete is set on CommandText directly.
            Throw New Exception(ex.ToString & vbCrLf & vbCrLf & dbCmd)
        End Try

        odbcDS_load = Nothing
        odbcDaptor_load = Nothing
        Call resetodbcCmd(odbcCmd, odbcReader)
        Call resetodbcCmd(odbcCmd_insert, odbcReader)
        If Not sb1 Is Nothing Then
            pb.Visible = False
            sb1.Refresh()
        End If

        Return b_result
    End Function
    '전표의 계정들에 대한 누계 자료가 없으면 0 금액으로 만든다.
    Public Function 누계계정확인(ByVal dt거래일자 As Date, _
                            ByVal dt누계일자 As Date, _
                            ByVal str자료종류 As String, _
                            Optional ByVal strDB명 As String = "") As Boolean
        ' Ensures that a zero row exists in 계정일계, dated dt누계일자 with kind str자료종류, for every
        ' account on voucher 전표번호 (the instance field) of dt거래일자. 일계집계's UPDATE changes only
        ' existing rows, so it needs these rows to add to.
        Dim b_result As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim list계정코드 As New ArrayList

        ' The instance prefix is applied only when no prefix is passed, so callers that already
        ' built one are not prefixed twice; a passed prefix must end with a dot.
        If strDB명 = "" And DB명 <> "" Then
            strDB명 = DB명
            If DB소유자 <> "" Then
                strDB명 = strDB명 & "." & DB소유자
            End If
            strDB명 = strDB명 & "."
        End If

        Dim index As Integer
        Dim str계정코드 As String
        Try
            Call setodbcCmd(odbcCmd, odbcReader)
            ' 전표번호 comes from the instance field and is concatenated as a number; the date is
            ' written with ToShortDateString.
            odbcCmd.CommandText = "select 계정코드 from " & strDB명 & cls계정원장.TBLNAME_계정원장 & _
                                  " where 거래일자=" & DATE_QT & dt거래일자.ToShortDateString & DATE_QT & _
                                  " and 자료종류='" & "0" & "'" & _
                                  " and 전표번호=" & 전표번호
            odbcReader = odbcCmd.ExecuteReader()
            list계정코드.Clear()
            If odbcReader.HasRows = True Then
                ' All the codes are collected and the reader is closed before the per-code
                ' commands reuse the same command.
                Do While odbcReader.Read()
                    list계정코드.Add(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("계정코드")), "S"))
                Loop
            End If
            odbcReader.Close()

            ' An account that appears on several voucher lines is listed more than once. The
            ' second check finds the row inserted on the first pass, so no duplicate is created.
            For index = 0 To list계정코드.Count - 1
                str계정코드 = cls공통.checknull(list계정코드(index), "S")
                odbcCmd.Parameters.Clear()
                odbcCmd.Parameters.AddWithValue("@계정코드", str계정코드)
                odbcCmd.CommandText = "select * from " & strDB명 & TBLNAME_계정일계 & _
                                      " where 계정코드=?" & _
                                      " and 거래일자=" & DATE_QT & dt누계일자.ToShortDateString & DATE_QT & _
                                      " and 자료종류='" & str자료종류 & "'"
                odbcReader = odbcCmd.ExecuteReader()
                If odbcReader.HasRows = False Then
                    odbcReader.Close()
                    ' The insert leaves 일마감여부 and 폐기여부 to their column defaults, which are 'N' in
                    ' create계정일계.
                    odbcCmd.CommandText = "insert into " & strDB명 & TBLNAME_계정일계 & _
                                          " (계정코드,거래일자,자료종류,차변금액,대변금액,잔액)" & _
                                          " values(" & _
                                          "?," & _
                                          DATE_QT & dt누계일자.ToShortDateString & DATE_QT & _
                                          ",'" & str자료종류 & "'" & _
                                          ",0,0,0)"
                    odbcCmd.ExecuteNonQuery()
                Else
                    odbcReader.Close()
                End If
            Next
            list계정코드.Clear()

        Catch ex As Exception
            b_result = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        list계정코드.Clear()
        list계정코드 = Nothing
        Call resetodbcCmd(odbcCmd, odbcReader)

        Return b_result
    End Function
    ''' <summary>
    ''' Prepares the voucher's daily rows: kind "2", dated on the voucher's own date.
    ''' </summary>
    Public Function 일계계정확인(Optional ByVal strDB명 As String = "") As Boolean
        If strDB명 = "" And DB명 <> "" Then
            strDB명 = DB명
            If DB소유자 <> "" Then
                strDB명 = strDB명 & "." & DB소유자
            End If
            strDB명 = strDB명 & "."
        End If
        Return 누계계정확인(Me.거래일자, Me.거래일자, "2", strDB명)
    End Function
    ''' <summary>
    ''' Prepares the cumulative rows: kind "4", dated cls기준일자종류.현재, which has to parse with
    ''' DateTime.Parse.
    ''' </summary>
    Public Function 누계계정확인(Optional ByVal strDB명 As String = "") As Boolean
        If strDB명 = "" And DB명 <> "" Then
            strDB명 = DB명
            If DB소유자 <> "" Then
                strDB명 = strDB명 & "." & DB소유자
            End If
            strDB명 = strDB명 & "."
        End If
        Return 누계계정확인(Me.거래일자, DateTime.Parse(cls기준일자종류.현재), "4", strDB명)
    End Function
    ''' <summary>
    ''' Runs the daily check first and stops at the first False; the combined wrappers below follow
    ''' the same pattern.
    ''' </summary>
    Public Function 일계누계계정확인(Optional ByVal strDB명 As String = "") As Boolean
        If strDB명 = "" And DB명 <> "" Then
            strDB명 = DB명
            If DB소유자 <> "" Then
                strDB명 = strDB명 & "." & DB소유자
            End If
            strDB명 = strDB명 & "."
        End If
        If 일계계정확인(strDB명) = False Then
            Return False
        End If
        Return 누계계정확인(strDB명)
    End Function
    ''' <summary>
    ''' Adds the voucher (the instance's 거래일자 and 전표번호) into its daily rows, creating any missing
    ''' rows first.
    ''' </summary>
    Public Function 일계집계(Optional ByVal strDB명 As String = "") As Boolean
        If strDB명 = "" And DB명 <> "" Then
            strDB명 = DB명
            If DB소유자 <> "" Then
                strDB명 = strDB명 & "." & DB소유자
            End If
            strDB명 = strDB명 & "."
        End If
        If 일계계정확인(strDB명) = False Then
            Return False
        End If
        Return 일계집계(Me.거래일자, Me.전표번호, Me.거래일자, "2", "+", strDB명)
    End Function
    ''' <summary>
    ''' Adds the voucher into the cumulative rows dated 현재, creating any missing ones first.
    ''' </summary>
    Public Function 누계집계(Optional ByVal strDB명 As String = "") As Boolean
        If strDB명 = "" And DB명 <> "" Then
            strDB명 = DB명
            If DB소유자 <> "" Then
                strDB명 = strDB명 & "." & DB소유자
            End If
            strDB명 = strDB명 & "."
        End If
        If 누계계정확인(strDB명) = False Then
            Return False
        End If
        Return 일계집계(Me.거래일자, Me.전표번호, DateTime.Parse(cls기준일자종류.현재), "4", "+", strDB명)
    End Function
    ''' <summary>
    ''' Daily first, then cumulative; a False from the daily step skips the cumulative one.
    ''' </summary>
    Public Function 일계누계집계(Optional ByVal strDB명 As String = "") As Boolean
        If strDB명 = "" And DB명 <> "" Then
            strDB명 = DB명
            If DB소유자 <> "" Then
                strDB명 = strDB명 & "." & DB소유자
            End If
            strDB명 = strDB명 & "."
        End If
        If 일계집계(strDB명) = False Then
            Return False
        End If
        Return 누계집계(strDB명)
    End Function
    '전표의 계정원장 금액을 일계(또는 누계)에 더하거나 뺀다.
    Public Function 일계집계(ByVal 거래일자 As Date, _
                          ByVal 전표번호 As Long, _
                          ByVal 일계거래일자 As Date, _
                          ByVal str자료종류 As String, _
                          Optional ByVal str연산자 As String = "+", _
                          Optional ByVal strDB명 As String = "") As Boolean
        ' Adds (str연산자 "+") or subtracts ("-") every non-discarded '0' line of the voucher in 계정원장
        ' into the matching 계정일계 rows at 일계거래일자 with kind str자료종류. It also flags those rows 일마감여부
        ' 'N', so the day shows as changed since closing. Rows missing from 계정일계 are not created
        ' here, which is why the 확인 methods run first.
        Dim b_result As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim dbCmd As String
        ' The opening delimiter comes from g_작업환경.str날짜구분문자 and the closing one from DATE_QT.
        Dim str일계거래일자 As String = g_작업환경.str날짜구분문자 & 일계거래일자.ToShortDateString & DATE_QT
        Dim str거래일자 As String
        str거래일자 = g_작업환경.str날짜구분문자 & 거래일자.ToShortDateString & DATE_QT

        If strDB명 = "" And DB명 <> "" Then
            strDB명 = DB명
            If DB소유자 <> "" Then
                strDB명 = strDB명 & "." & DB소유자
            End If
            strDB명 = strDB명 & "."
        End If

        Try
            Call setodbcCmd(odbcCmd, odbcReader)
            ' MYSQL takes the multi-table UPDATE form with aliases. Every other DB종류 uses UPDATE
            ' ... FROM and names the target by its prefixed table name, since the target has no
            ' alias.
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    ' str연산자 is spliced into the expressions, as in 일계.차변금액 = 일계.차변금액-원장.차변금액. The
                    ' balance change uses the CASE on '차'. Example: a 차변 100 line on a credit-side
                    ' account with "-" gives 잔액 = 잔액 - (0 - 100), which raises 잔액 by 100.
                    dbCmd = "UPDATE " & strDB명 & TBLNAME_계정일계 & " AS 일계, " & _
                            strDB명 & cls계정원장.TBLNAME_계정원장 & " AS 원장," & _
                            strDB명 & cls계정과목.TBLNAME_계정과목 & " AS 계정" & _
                            " SET 일계.일마감여부='N',일계.차변금액 = 일계.차변금액" & str연산자 & "원장.차변금액" & _
                            ", 일계.대변금액 = 일계.대변금액" & str연산자 & "원장.대변금액" & _
                            ", 일계.잔액=일계.잔액" & str연산자 & _
                            " CASE WHEN 계정.차대변구분='차' THEN 원장.차변금액-원장.대변금액" & _
                            " ELSE 원장.대변금액-원장.차변금액 END" & _
                            " WHERE 원장.거래일자=" & str거래일자 & _
                            " AND 원장.자료종류='" & "0" & "'" & _
                            " AND 원장.전표번호=" & 전표번호 & _
                            " AND 원장.폐기여부='N'" & _
                            " AND 일계.거래일자=" & str일계거래일자 & _
                            " AND 일계.자료종류='" & str자료종류 & "'" & _
                            " AND 일계.계정코드=원장.계정코드" & _
                            " AND 원장.계정코드=계정.계정코드"
                Case Else
                    ' Same join conditions as the MYSQL form: voucher lines are matched by date,
                    ' kind '0', 전표번호 and 폐기여부 'N', then joined to 계정일계 by account and to 계정과목 for
                    ' the side.
                    dbCmd = "UPDATE " & strDB명 & TBLNAME_계정일계 & _
                            " SET " & strDB명 & TBLNAME_계정일계 & ".일마감여부='N'" & _
                            ", " & strDB명 & TBLNAME_계정일계 & ".차변금액 = " & strDB명 & TBLNAME_계정일계 & ".차변금액" & str연산자 & "원장.차변금액" & _
                            ", " & strDB명 & TBLNAME_계정일계 & ".대변금액 = " & strDB명 & TBLNAME_계정일계 & ".대변금액" & str연산자 & "원장.대변금액" & _
                            ", " & strDB명 & TBLNAME_계정일계 & ".잔액 = " & strDB명 & TBLNAME_계정일계 & ".잔액" & str연산자 & _
                            "    CASE WHEN 계정.차대변구분='차' THEN 원장.차변금액-원장.대변금액" & _
                            "          ELSE 원장.대변금액-원장.차변금액" & _
                            "    END" & _
                            " FROM " & strDB명 & cls계정원장.TBLNAME_계정원장 & " AS 원장," & _
                            strDB명 & cls계정과목.TBLNAME_계정과목 & " AS 계정" & _
                            " WHERE 원장.거래일자=" & str거래일자 & _
                            " AND 원장.자료종류='" & "0" & "'" & _
                            " AND 원장.전표번호=" & 전표번호 & _
                            " AND 원장.폐기여부='N'" & _
                            " AND " & strDB명 & TBLNAME_계정일계 & ".거래일자=" & str일계거래일자 & _
                            " AND " & strDB명 & TBLNAME_계정일계 & ".자료종류='" & str자료종류 & "'" & _
                            " AND " & strDB명 & TBLNAME_계정일계 & ".계정코드=원장.계정코드" & _
                            " AND 원장.계정코드=계정.계정코드"
            End Select
            odbcCmd.CommandText = dbCmd
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            b_result = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)
        Return b_result
    End Function
    ''' <summary>
    ''' Reverses 일계집계 for the instance's voucher on its daily rows.
    ''' </summary>
    Public Function 일계복원() As Boolean
        Return 일계복원(Me.거래일자, Me.전표번호, Me.거래일자, "2")
    End Function
    ''' <summary>
    ''' Reverses it on the cumulative rows dated 현재.
    ''' </summary>
    Public Function 누계복원() As Boolean
        Return 일계복원(Me.거래일자, Me.전표번호, DateTime.Parse(cls기준일자종류.현재), "4")
    End Function
    Public Function 일계누계복원() As Boolean
        If 일계복원() = False Then
            Return False
        End If
        Return 누계복원()
    End Function
    ''' <summary>
    ''' The subtraction re-reads the voucher's current 계정원장 lines, so it undoes an earlier addition
    ''' only while those lines are unchanged; it has to run before the voucher's ledger lines are
    ''' edited or discarded. The prefix argument is empty, so the instance's DB명 and DB소유자 apply.
    ''' </summary>
    Public Function 일계복원(ByVal 거래일자 As Date, _
                          ByVal 전표번호 As Long, _
                          ByVal 일계거래일자 As Date, _
                          ByVal str자료종류 As String) As Boolean
        Return 일계집계(거래일자, 전표번호, 일계거래일자, str자료종류, "-", "")
    End Function
    ''' <summary>
    ''' Applies a debit/credit delta to the account's non-discarded daily row (자료종류 '2') for
    ''' str거래일자. An existing row gets the deltas added, and 잔액 is recomputed from the new totals
    ''' using the caller's str차대구분; otherwise a row holding the deltas is inserted. Either way,
    ''' 일마감여부 becomes 'Y'. Example: a stored 500/100 plus 50/0 on a debit account gives 550/100 and
    ''' 잔액 450.
    ''' </summary>
    Public Function update일계(ByVal scrid As String, _
                             ByVal str계정코드 As String, _
                             ByVal str거래일자 As String, _
                             ByVal d차변금액 As Double, _
                             ByVal d대변금액 As Double, _
                             ByVal str차대구분 As String) As Boolean
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim b_result As Boolean = True
        Dim d잔액 As Double
        Dim dbCmd As String

        Try
            Call setodbcCmd(odbcCmd, odbcReader)
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@계정코드", str계정코드)
            dbCmd = "SELECT * FROM " & TBLNAME_계정일계
            dbCmd = dbCmd & " WHERE 계정코드=?"
            dbCmd = dbCmd & " AND 거래일자=" & DATE_QT & str거래일자 & DATE_QT
            dbCmd = dbCmd & " AND 자료종류='" & "2" & "'"
            dbCmd = dbCmd & " AND 폐기여부='N'"
            odbcCmd.CommandText = dbCmd
            odbcReader = odbcCmd.ExecuteReader()
            If odbcReader.HasRows = True Then
                odbcReader.Read()
                ' The row is loaded into the instance's fields, overwriting them, and the new
                ' totals are kept there as well.
                With Me
                    .ID = odbcReader("ID")
                    .계정코드 = odbcReader("계정코드")
                    .거래일자 = odbcReader("거래일자")
                    .자료종류 = odbcReader("자료종류")
                    .차변금액 = odbcReader("차변금액")
                    .대변금액 = odbcReader("대변금액")
                    .차변금액 = .차변금액 + d차변금액
                    .대변금액 = .대변금액 + d대변금액
                    If str차대구분 = cls차대변구분.차변 Then
                        .잔액 = .차변금액 - .대변금액
                    Else
                        .잔액 = .대변금액 - .차변금액
                    End If
                    dbCmd = "UPDATE " & TBLNAME_계정일계
                    dbCmd = dbCmd & " SET 차변금액=" & .차변금액
                    dbCmd = dbCmd & ", 대변금액=" & .대변금액
                    dbCmd = dbCmd & ", 잔액=" & .잔액
                    dbCmd = dbCmd & ", 일마감여부='Y'"
                    dbCmd = dbCmd & " WHERE 계정코드=?"
                    dbCmd = dbCmd & " AND 거래일자=" & DATE_QT & str거래일자 & DATE_QT
                    dbCmd = dbCmd & " AND 자료종류='" & "2" & "'"
                    dbCmd = dbCmd & " AND 폐기여부='N'"
                End With
                ' The update text is built while the reader is still open, and the reader is
                ' closed before the command runs again.
                odbcReader.Close()
                odbcCmd.CommandText = dbCmd
                odbcCmd.ExecuteNonQuery()
            Else
                odbcReader.Close()
                If str차대구분 = cls차대변구분.차변 Then
                    d잔액 = d차변금액 - d대변금액
                Else
                    d잔액 = d대변금액 - d차변금액
                End If
                dbCmd = "INSERT INTO " & TBLNAME_계정일계
                dbCmd = dbCmd & "(계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)"
                dbCmd = dbCmd & "VALUES ("
                dbCmd = dbCmd & "?"
                dbCmd = dbCmd & "," & DATE_QT & str거래일자 & DATE_QT
                dbCmd = dbCmd & ",'" & "2" & "'"
                dbCmd = dbCmd & "," & d차변금액
                dbCmd = dbCmd & "," & d대변금액
                dbCmd = dbCmd & "," & d잔액
                dbCmd = dbCmd & ",'Y'"
                dbCmd = dbCmd & ",'N'"
                dbCmd = dbCmd & ")"
                odbcCmd.CommandText = dbCmd
                odbcCmd.ExecuteNonQuery()
            End If

        Catch ex As Exception
            b_result = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)
        Return b_result
    End Function
    '일마감이 되지 않은 거래일자들을 찾아 일마감과 월마감을 수행하고
    '현잔액, 현재외상잔액, 현재고를 다시 집계한다.
    Public Function 일마감_종합(ByVal scrid As String, _
                            ByVal dt시작일자 As Date, _
                            ByVal dt종료일자 As Date, _
                            ByVal b강제마감 As Boolean, _
                            Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        ' Closes unclosed days and then refreshes the derived balances, all in one transaction.
        ' Without b강제마감, it finds voucher dates in 전표 (not discarded, between 기초 and 현재) whose
        ' closing marker is missing or 'N', closes each date singly, and then runs the 거래처원장 and
        ' 매입매출장 monthly closes from the first such month to the last. With b강제마감, it closes
        ' dt시작일자..dt종료일자 in one call and runs those monthly closes for every month in the range.
        ' Finally, current balances, 외상 balances and stock are refreshed and the transaction is
        ' committed.
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Dim odbcDaptor_load As Odbc.OdbcDataAdapter
        Dim table_load As DataTable
        Dim odbcDR As DataRow
        Dim 집계_시작일자, 일마감일자 As Date

        Dim dbCmd As String
        Dim index As Integer
        Dim b_result As Boolean = False
        Dim bIsTrans As Boolean = False

        Dim scrid_sending As String
        Dim frmXX As StatusProgressForm

        odbcDaptor_load = New Odbc.OdbcDataAdapter
        table_load = New DataTable
        dbCmd = ""

        Try
            ' Months are iterated by number within one year, so both dates must fall in the same
            ' year. For a range from month 3 to month 5, months 3, 4 and 5 are closed.
            If dt시작일자.Year <> dt종료일자.Year Then
                MsgBox("시작일자와 종료일자의 연도가 다릅니다." & vbCrLf & "연도가 같아야 합니다.", MsgBoxStyle.Exclamation)
                Return False
            End If
            ' These early returns happen before the transaction and the progress form exist, so
            ' nothing needs undoing.
            If g_canDoQuery(scrid) = False Then
                Return False
            End If

            scrid_sending = "일마감작업 처리 중 입니다." & vbCrLf & "잠시 기다려 주십시오." & vbCrLf
            frmXX = New StatusProgressForm
            Call frmXX.set제목("처리 상태")
            Call frmXX.setPBVisible()

            frmXX.lbMsg.Text = scrid_sending
            frmXX.TopMost = True
            frmXX.Show()           ' 처리 메세지 표시

            Call beginTrans()
            bIsTrans = True

            Call setodbcCmd(odbcCmd, odbcReader)
            Dim 계정원장 As New cls계정원장(scrid)
            ' A fresh instance has an empty 조건_사업장코드 and 조건_b통합집계 False, so its 일마감 processes only
            ' the site database that matches g_작업환경.DB명.
            Dim 계정일계 As New cls계정일계(scrid)
            Dim 매입매출장 As New cls매입매출장(scrid)
            Dim 거래처원장 As New cls거래처원장(scrid)

            If b강제마감 = False Then
                ' The inner query left-joins each voucher date to its marker row, and the outer
                ' filter keeps the dates whose marker is 'N' or absent (NULL from the join), in
                ' ascending order.
                dbCmd = "SELECT DISTINCT C.거래일자"
                dbCmd = dbCmd & " FROM (SELECT DISTINCT A.거래일자, B.일마감여부 FROM " & cls전표.TBLNAME_전표 & " A"
                dbCmd = dbCmd & " LEFT JOIN " & TBLNAME_계정일계 & " B"
                dbCmd = dbCmd & " ON (A.거래일자=B.거래일자"
                dbCmd = dbCmd & "    AND B.계정코드='" & cls계정코드.일마감 & "'"
                dbCmd = dbCmd & "    AND B.자료종류='" & cls자료종류.일마감여부 & "'"
                dbCmd = dbCmd & "    )"
                dbCmd = dbCmd & " WHERE A.거래일자 >=" & DATE_QT & cls기준일자종류.기초 & DATE_QT
                dbCmd = dbCmd & " AND A.거래일자 <=" & DATE_QT & cls기준일자종류.현재 & DATE_QT
                dbCmd = dbCmd & " AND A.폐기여부='N'"
                dbCmd = dbCmd & ") C WHERE C.일마감여부='N' OR C.일마감여부 IS NULL"
                dbCmd = dbCmd & " ORDER BY C.거래일자"

                '아래는 1년치 전체를 계산하는 것이므로 전표입력시 무조건 실행되어서는 안된다.
                odbcCmd.CommandText = dbCmd
                odbcDaptor_load.SelectCommand = odbcCmd
                Call odbcDaptor_load.Fill(table_load)
            End If


            Dim iCounter As Integer = 0
            Dim 월마감_바로전_거래일자 As Date = New Date(1, 1, 1)
            Dim b_data_exists As Boolean = False

            iCounter = 0
            Do
                ' In the normal mode, each pass takes the next unclosed date and narrows the range
                ' to that one day; the given dt시작일자 and dt종료일자 are overwritten and serve only the
                ' year check.
                If b강제마감 = False Then
                    If table_load.Rows.Count <= 0 Then
                        Exit Do
                    End If
                    If iCounter >= table_load.Rows.Count Then
                        Exit Do
                    End If

                    odbcDR = table_load.Rows(iCounter)

                    dt시작일자 = odbcDR.Item("거래일자")
                    dt종료일자 = dt시작일자
                    b_data_exists = True        '일마감자료가 존재한다.

                    ' Because the dates arrive in ascending order, the first one starts the
                    ' monthly-close range, and 일마감일자 ends up as the last one.
                    If iCounter = 0 Then
                        집계_시작일자 = dt시작일자
                    End If
                    일마감일자 = dt시작일자
                    iCounter = iCounter + 1
                End If

                '1. 거래일자에 대하여 자료종류 '일계'자료가 존재하면 '0'자료의
                '   값들의 합계로 수정한다.
                frmXX.lbMsg.Text = scrid_sending & "일마감 처리 중..."
                frmXX.setPBValue(7)
                Call Application.DoEvents()

                ' A False here, or from any step below, leaves b_result False, and Exit Try then
                ' falls through to the rollback after the Try block.
                If 계정일계.일마감(scrid, dt시작일자, dt종료일자, True) = False Then
                    Exit Try
                End If

                If b강제마감 = True Then
                    frmXX.lbMsg.Text = scrid_sending & "월마감 처리 중..."
                    frmXX.setPBValue(14)
                    Application.DoEvents()
                End If

                If b강제마감 = True Then

                    For index = dt시작일자.Month To dt종료일자.Month
                        월마감_바로전_거래일자 = DateTime.Parse(Format(dt시작일자.Year, "0000") & "-" & Format(index, "00") & "-01")
                        '      '1.  자료종류 '거래처원장정보'은 사업장 DB이므로 DB선정이 이루어져있어야 한다.
                        If 거래처원장.월마감(scrid, 월마감_바로전_거래일자) = False Then
                            Exit Try
                        End If
                        If 매입매출장.월마감(scrid, 월마감_바로전_거래일자) = False Then
                            Exit Try
                        End If
                    Next
                End If

                ' The forced mode makes only one pass.
                If b강제마감 = True Then
                    Exit Do
                End If
            Loop

            ' The monthly closes run only when at least one date was closed. With nothing to
            ' close, the refresh steps are skipped as well and the empty transaction is committed.
            If b강제마감 = False _
                And b_data_exists = True Then

                frmXX.lbMsg.Text = scrid_sending & "월마감 처리 중..."
                frmXX.setPBValue(14)
                Call Application.DoEvents()
                '일마감자료가 존재하면 일마감자료가 존재하는 월을 찾아서 월마감을 수행한다.
                For index = 집계_시작일자.Month To 일마감일자.Month
                    월마감_바로전_거래일자 = DateTime.Parse(Format(집계_시작일자.Year, "0000") & "-" & Format(index, "00") & "-01")
                    '      '1.  자료종류 '거래처원장정보'은 사업장 DB이므로 DB선정이 이루어져있어야 한다.
                    If 거래처원장.월마감(scrid, 월마감_바로전_거래일자) = False Then
                        Exit Try
                    End If
                    If 매입매출장.월마감(scrid, 월마감_바로전_거래일자) = False Then
                        Exit Try
                    End If
                Next
            End If

            If b강제마감 = True _
                Or b_data_exists = True Then

                frmXX.lbMsg.Text = scrid_sending & "현잔액 집계 중..."
                frmXX.setPBValue(56)
                Call Application.DoEvents()

                ' Runs after the daily and monthly closes, so it totals the 계정일계 rows they
                ' rebuilt; the 외상 balances and the stock follow in this sequence.
                If 계정일계.update현재계정잔액(scrid, sb1) = False Then
                    Exit Try
                End If

                frmXX.setPBValue(70)
                Call Application.DoEvents()
                '2. 현재외상금액 
                If 거래처원장.update현재외상잔액(scrid) = False Then
                    Exit Try
                End If

                frmXX.setPBValue(84)
                Call Application.DoEvents()

                If 매입매출장.update현재고(False) = False Then
                    Exit Try
                End If

            End If

            ' bIsTrans is cleared after the commit, so neither rollback path below fires.
            If bIsTrans = True Then
                Call commitTrans()
            End If
            bIsTrans = False
            frmXX.setPBValue(100)
            Call Application.DoEvents()


            b_result = True
        Catch ex As Exception
            ' On an exception, the form is removed, the transaction is rolled back and the error
            ' is rethrown; the later cleanup is not reached.
            If Not frmXX Is Nothing Then
                frmXX.Visible = False
                frmXX.Dispose()
            End If
            b_result = False

            If bIsTrans = True Then
                Call rollbackTrans()
            End If
            bIsTrans = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        '잔액변동내역및 거래처별 외상변동내역이 없을 경우는 
        '트랜잭션이 바로 종료된다.
        If bIsTrans = True And b_result = False Then
            Call rollbackTrans()
        End If

        Call resetodbcCmd(odbcCmd, odbcReader)

        If Not frmXX Is Nothing Then
            frmXX.resetPBVisible()
            frmXX.TopMost = False
            frmXX.Visible = False
            frmXX.Dispose()
        End If

        Return b_result
    End Function
    ''' <summary>
    ''' Monthly close for dt처리연월 in one transaction. It first handles the account daily and monthly
    ''' rows and the current balances, then 상품월마감, then stock, then the 거래처원장 monthly close with the
    ''' 외상 balances. The first False stops the chain. Errors are shown through disErrMsg and
    ''' returned as False rather than thrown, and success is announced in a message box.
    ''' </summary>
    Public Function 월마감_종합(ByVal scrid As String, _
                              ByVal dt처리연월 As Date, _
                              Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        Dim b_result As Boolean
        Dim bIsTrans As Boolean = False

        b_result = False
        Try

            Call beginTrans()
            bIsTrans = True
            Dim 계정일계 = New cls계정일계
            With 계정일계
                b_result = .월마감(scrid, dt처리연월, sb1)
                If b_result = False Then
                    Exit Try
                End If

                b_result = .update현재계정잔액(scrid, sb1)
                If b_result = False Then
                    Exit Try
                End If
            End With
            계정일계 = Nothing

            Dim 상품월마감관리 = New cls상품월마감
            With 상품월마감관리
                b_result = .월마감(scrid, dt처리연월, sb1)
                If b_result = False Then
                    Exit Try
                End If
            End With
            상품월마감관리 = Nothing

            Dim 매입매출장 = New cls매입매출장
            With 매입매출장
                b_result = .update현재고(False)
                If b_result = False Then
                    Exit Try
                End If
            End With
            매입매출장 = Nothing

            Dim 거래처원장 = New cls거래처원장
            With 거래처원장
                b_result = .월마감(scrid, dt처리연월, sb1)
                If b_result = False Then
                    Exit Try
                End If
                b_result = .update현재외상잔액(scrid)
                If b_result = False Then
                    Exit Try
                End If
            End With
            거래처원장 = Nothing
            ' The result is commitTrans's own. If it reports False, bIsTrans is still True and the
            ' check below rolls back.
            b_result = commitTrans()
        Catch ex As Exception
            b_result = False
            If bIsTrans = True Then
                Call rollbackTrans()
            End If
            bIsTrans = False
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bIsTrans = True And b_result = False Then
            Call rollbackTrans()
        End If
        If b_result = True Then
            MsgBox("월마감 작업이 정상적으로 끝났습니다.", MsgBoxStyle.Information)
        End If

        Return b_result
    End Function

    ''' <summary>
    ''' Upserts the opening-balance aggregation marker: a row with an empty 계정코드, dated get기초일자(),
    ''' with kind cls자료종류.기초잔액집계여부, whose 일마감여부 column stores str여부. str여부 has no declared type and
    ''' is concatenated as text.
    ''' </summary>
    Private Function 기초잔액집계여부_기록(ByVal str여부) As Boolean
        Dim b_result As Boolean = True
        Dim b_data_exists As Boolean = False
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Try
            Call setodbcCmd(odbcCmd, odbcReader)
            Dim dbCmd As String = "select 일마감여부 from " & TBLNAME_계정일계
            dbCmd = dbCmd & " where "
            dbCmd = dbCmd & "    거래일자=" & cls기준일자종류.get기초일자()
            dbCmd = dbCmd & " and 자료종류='" & cls자료종류.기초잔액집계여부 & "'"
            odbcCmd.CommandText = dbCmd
            odbcReader = odbcCmd.ExecuteReader()
            b_data_exists = False
            If odbcReader.HasRows = True Then
                b_data_exists = True
            End If
            odbcReader.Close()
            If b_data_exists = True Then
                dbCmd = "update " & TBLNAME_계정일계
                dbCmd = dbCmd & " set 일마감여부='" & str여부 & "'"
                dbCmd = dbCmd & " where "
                dbCmd = dbCmd & "    거래일자=" & cls기준일자종류.get기초일자()
                dbCmd = dbCmd & " and 자료종류='" & cls자료종류.기초잔액집계여부 & "'"
            Else
                dbCmd = "insert into " & TBLNAME_계정일계
                dbCmd = dbCmd & "(계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)"
                dbCmd = dbCmd & "values ("
                dbCmd = dbCmd & "''"
                dbCmd = dbCmd & "," & cls기준일자종류.get기초일자()
                dbCmd = dbCmd & ",'" & cls자료종류.기초잔액집계여부 & "'"
                dbCmd = dbCmd & ", 0, 0, 0"
                dbCmd = dbCmd & ",'" & str여부 & "', 'N'"
                dbCmd = dbCmd & ")"
            End If
            odbcCmd.CommandText = dbCmd
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            b_result = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)

        Return b_result
    End Function
    ''' <summary>
    ''' Records the marker as 'Y'.
    ''' </summary>
    Public Function 기초잔액집계여부_설정() As Boolean
        Return 기초잔액집계여부_기록("Y")
    End Function
    ''' <summary>
    ''' Writes 'N', but the row remains, so get기초잔액집계여부 still finds it.
    ''' </summary>
    Public Function 기초잔액집계여부_초기화() As Boolean
        Return 기초잔액집계여부_기록("N")
    End Function
End Class
''' <summary>
''' 계정과목.차대변구분에 저장되는 값
''' </summary>
Public Class cls차대변구분
    ''' <summary>
    ''' The literal '차' is also hard-coded in the CASE expressions of 일계집계, so both must change
    ''' together.
    ''' </summary>
    Public Const 차변 As String = "차"
    Public Const 대변 As String = "대"
End Class
''' <summary>
''' get집계잔액의 str구분: 계정대분류, 그룹식별자 또는 계정코드로 집계할 계정을 고른다.
''' </summary>
Public Class cls조건구분
    Public Const 분류 As String = "분류"
    Public Const 그룹 As String = "그룹"
    Public Const 계정 As String = "계정"
End Class
