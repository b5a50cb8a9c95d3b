' Holds one 거래처원장 row as public fields, next to search-condition and result fields, and runs ODBC
' work on that table. Shared methods create the ledger table and a per-customer work table,
' picking identity-column syntax by database type. The get거래처외상잔액 overloads sum one customer's
' non-discarded debit and credit columns between two bounding dates. The instance forms load those
' sums into this object so 외상매입잔액, 외상매출잔액 and 카드외상매출잔액 can derive balances, while the shared form
' returns one net figure. write거래처원장레코드 inserts or updates a row depending on whether Me.ID
' exists, then reads back a new row's ID.
Imports System.Data.Odbc
Partial Public Class cls거래처원장
    Public Const clsName As String = "거래처원장"
    Public scrid As String
    'Connection 정보 -----------------------
    Public DB명 As String
    ''' <summary>
    ''' When DB명 is non-empty, write거래처원장레코드 puts "DB명.DB소유자." or just "DB명." before the table name;
    ''' the other methods always use the bare table name.
    ''' </summary>
    Public DB소유자 As String
    'Connection 정보 -----------------------
    '거래처원장 속성변수 ------------------------------------------------
    Public ID As Long
    ''' <summary>
    ''' initKey resets the fields from ID through 거래처명. A non-zero ID is what makes write거래처원장레코드
    ''' look for an existing row before it chooses update over insert.
    ''' </summary>
    Public 사업장코드 As String
    Public 거래일자 As Date
    ''' <summary>
    ''' The balance queries count only rows whose value is '0' or '1'. The insert never supplies
    ''' this column, so new rows take the column default '0'.
    ''' </summary>
    Public 자료종류 As String
    Public 전표번호 As Integer
    Public 전표종류 As String
    ''' <summary>
    ''' Not a column of the created table and not in the written field list; initKey only clears it.
    ''' </summary>
    Public 전표종류명 As String
    Public 거래처코드 As String
    Public 거래처명 As String
    ''' <summary>
    ''' These eight amounts map one-to-one onto table columns, and the three balance functions below
    ''' compute from the debit/credit pairs.
    ''' </summary>
    Public 매입금액 As Double
    Public 매출금액 As Double
    Public 외상매입차변 As Double
    Public 외상매입대변 As Double
    Public 외상매출차변 As Double
    Public 외상매출대변 As Double
    Public 카드외상매출차변 As Double
    Public 카드외상매출대변 As Double
    ''' <summary>
    ''' Only rows holding 'N' enter the balance sums. An insert always writes 'N' whatever this
    ''' field holds, while an update writes this field's value.
    ''' </summary>
    Public 폐기여부 As String
    Public 고객담당자 As String
    Public 계정코드 As String
    ''' <summary>
    ''' Not a column of the created table; initData clears it, but nothing here writes it to the
    ''' database.
    ''' </summary>
    Public 적요 As String
    '---------------------------------------------------------------------
    '조건 속성 변수 ==============================================
    Public 조건_사업장코드 As String = ""
    Public 조건_b통합집계 As Boolean = False
    Public 검색조건_고객담당자 As String = ""
    Public 검색조건_거래처구분 As String = ""
    Public 검색조건_검색항목 As String = "거래처명"
    Public 검색조건_검색어 As String = ""
    Public 검색조건_b기준일자 As Boolean = False
    Public 검색조건_기준일자 As Date
    Public 검색조건_b잔액기준 As Boolean = False
    Public 검색조건_여신한도일수 As Double = 0
    Public 검색조건_b수금예정액표시 As Boolean = False
    Public 검색조건_b담당자별합계 As Boolean = False
    Public 검색조건_b사업장포함 As Boolean = False
    '==============================================
    '검색결과 속성 변수 ==============================================
    Public 검색결과_d기초잔액 As Double = 0
    Public 검색결과_d현잔액 As Double = 0
    '==============================================
    '---------------------------------------------------------------------------------
    Dim _odbcCommand As OdbcCommand
    Dim _odbcReader As OdbcDataReader
    '===============================================================================
    '주요 변수
    '===============================================================================
    Public Shared TBLNAME_거래처원장 As String = "거래처원장"
    Public Shared TBLNAME_거래처외상잔액_계산용 As String = "거래처외상잔액_계산용"
    ''' <summary>
    ''' Lists the same 15 columns, in the same order, as the insert in write거래처원장레코드. ID, 사업장코드 and
    ''' 자료종류 are absent, so those columns get identity or default values.
    ''' </summary>
    Public Const 거래처원장레코드필드 As String = "거래일자, 전표번호, 전표종류, 거래처코드, 매입금액, 매출금액, 외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변, 카드외상매출차변, 카드외상매출대변, 폐기여부, 고객담당자, 계정코드"
    ''' <summary>
    ''' Leaves DB명 and DB소유자 unset, so write거래처원장레코드 uses the unqualified table name.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
    End Sub
    ''' <summary>
    ''' Sets the qualifiers that write거래처원장레코드 puts before the table name. The balance queries and
    ''' table creation ignore them.
    ''' </summary>
    Public Sub New(ByVal strDB명 As String, _
                   ByVal strDB소유자 As String)
        Me.DB명 = strDB명
        Me.DB소유자 = strDB소유자
    End Sub
    ''' <summary>
    ''' Clears the key fields and then the data fields. The combined result is the same whatever the
    ''' order, since the two sets do not overlap.
    ''' </summary>
    Public Sub initAll()
        Call initKey()
        Call initData()
    End Sub
    Public Sub initKey()
        Me.ID = 0
        Me.사업장코드 = ""
        ' Parses to the earliest Date value, which stands for "no date" in a cleared record.
        Me.거래일자 = Date.Parse("0001-01-01")
        Me.자료종류 = ""
        Me.전표번호 = 0
        Me.전표종류 = ""
        Me.전표종류명 = ""
        Me.거래처코드 = ""
        Me.거래처명 = ""
    End Sub

    ''' <summary>
    ''' 폐기여부 is reset to "N", the value the balance queries require for a row to count.
    ''' </summary>
    Public Sub initData()
        Me.매입금액 = 0
        Me.매출금액 = 0
        Me.외상매입차변 = 0
        Me.외상매입대변 = 0
        Me.외상매출차변 = 0
        Me.외상매출대변 = 0
        Me.카드외상매출차변 = 0
        Me.카드외상매출대변 = 0
        Me.고객담당자 = ""
        Me.계정코드 = ""
        Me.폐기여부 = "N"
        Me.적요 = ""
    End Sub
    ''' <summary>
    ''' Clears only the eight amounts. Unlike initData, it keeps 고객담당자, 계정코드, 폐기여부 and 적요.
    ''' </summary>
    Public Sub init금액()
        Me.매입금액 = 0
        Me.매출금액 = 0
        Me.외상매입차변 = 0
        Me.외상매입대변 = 0
        Me.외상매출차변 = 0
        Me.외상매출대변 = 0
        Me.카드외상매출차변 = 0
        Me.카드외상매출대변 = 0
    End Sub
    ''' <summary>
    ''' Returns False only when g_canDoQuery refuses. Any error while executing the CREATE TABLE is
    ''' caught and ignored, so an existing table still yields True.
    ''' </summary>
    Public Shared Function create거래처외상잔액_계산용(ByVal scrid As String) As Boolean
        create거래처외상잔액_계산용 = True
        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader
        Try
            Dim str쿼리문 As String
            ' The check comes before setodbcCmd, so a refused call shows the message and returns
            ' without preparing a command.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation + vbOKOnly)
                Return False
            End If
            Call setodbcCmd(odbcCmd, odbcDr)
            str쿼리문 = "CREATE TABLE " & TBLNAME_거래처외상잔액_계산용 & "("
            ' The work table is keyed on 거래처코드 alone, so it holds at most one totals row per
            ' customer. The ID column uses MySQL AUTO_INCREMENT or else IDENTITY(1,1) syntax.
            If g_작업환경.DB종류 = "MYSQL" Then
                str쿼리문 = str쿼리문 & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                str쿼리문 = str쿼리문 & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            str쿼리문 = str쿼리문 & "사업장코드   VARCHAR (10)  NULL ,"
            ' Each column name is followed directly by g_strFloat with no separator written here,
            ' so that string must supply both the column type and the trailing comma.
            str쿼리문 = str쿼리문 & "거래처코드       VARCHAR(32)," & _
                                    "외상매출차변누계 " & g_strFloat & _
                                    "외상매출대변누계 " & g_strFloat & _
                                    "외상매입차변누계 " & g_strFloat & _
                                    "외상매입대변누계 " & g_strFloat & _
                                    "카드외상매출차변누계 " & g_strFloat & _
                                    "카드외상매출대변누계 " & g_strFloat & _
                                    "CONSTRAINT 거래처외상잔액_계산용_PK PRIMARY KEY  (거래처코드)," & _
                                    "CONSTRAINT 거래처외상잔액_계산용_U1 UNIQUE (ID)" & _
                                    ")" & g_strCHARSET
            odbcCmd.CommandText = str쿼리문
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Call resetodbcCmd(odbcCmd, odbcDr)
    End Function
    ''' <summary>
    ''' Builds and runs the ledger table DDL, then the index, inside one Try. If CREATE TABLE
    ''' throws, the index step is skipped, and the function still returns True.
    ''' </summary>
    Public Shared Function create거래처원장(ByVal scrid As String) As Boolean
        create거래처원장 = True
        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader
        Try
            Dim str쿼리문 As String
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation + vbOKOnly)
                Return False
            End If
            Call setodbcCmd(odbcCmd, odbcDr)
            str쿼리문 = "CREATE TABLE " & TBLNAME_거래처원장 & "("
            ' Same branch as in the work-table method, but the database type is tested through
            ' isDB_MYSQL rather than by comparing DB종류 with "MYSQL".
            If g_작업환경.isDB_MYSQL() Then
                str쿼리문 = str쿼리문 & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                str쿼리문 = str쿼리문 & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            str쿼리문 = str쿼리문 & "사업장코드   VARCHAR (10)  NULL ,"
            ' ID is unique on its own and also ends the composite primary key. Several rows may
            ' therefore share 자료종류, 거래일자, 전표번호 and 거래처코드. The '0' default of 자료종류 is what the ID
            ' lookup after an insert depends on.
            str쿼리문 = str쿼리문 & "거래일자     DATETIME NOT NULL," & _
                                    "자료종류     CHAR(1)  NOT NULL DEFAULT '0'," & _
                                    "전표번호     INTEGER  NOT NULL DEFAULT 0," & _
                                    "전표종류     VARCHAR(2) NOT NULL DEFAULT ''," & _
                                    "거래처코드   VARCHAR(32)  NOT NULL DEFAULT ''," & _
                                    "매입금액     " & g_strFloat & _
                                    "매출금액     " & g_strFloat & _
                                    "외상매입차변 " & g_strFloat & _
                                    "외상매입대변 " & g_strFloat & _
                                    "외상매출차변 " & g_strFloat & _
                                    "외상매출대변 " & g_strFloat & _
                                    "카드외상매출차변 " & g_strFloat & _
                                    "카드외상매출대변 " & g_strFloat & _
                                    "고객담당자      VARCHAR(32) NULL," & _
                                    "계정코드        VARCHAR(24) NULL," & _
                                    "폐기여부        CHAR(1) NOT NULL DEFAULT 'N'," & _
                                    "CONSTRAINT PK_거래처원장 PRIMARY KEY (자료종류, 거래일자, 전표번호, 거래처코드, ID)," & _
                                    "CONSTRAINT U1_거래처원장 UNIQUE (ID)" & _
                                     ")" & g_strCHARSET
            odbcCmd.CommandText = str쿼리문
            odbcCmd.ExecuteNonQuery()

            ' The index leads with 거래처코드, 자료종류 and 거래일자, the columns the balance queries filter
            ' on.
            str쿼리문 = "CREATE INDEX I1_거래처원장 ON " & TBLNAME_거래처원장 & _
                        "(거래처코드, 자료종류, 거래일자, 전표종류)"
            odbcCmd.CommandText = str쿼리문
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Call resetodbcCmd(odbcCmd, odbcDr)
    End Function
    ''' <summary>
    ''' Payables grow on the credit side, so the balance is credit minus debit: 대변 500 and 차변 200
    ''' give 300.
    ''' </summary>
    Public Function 외상매입잔액() As Double
        외상매입잔액 = 외상매입대변 - 외상매입차변
    End Function
    ''' <summary>
    ''' Receivables grow on the debit side: 차변 1000 and 대변 300 give 700.
    ''' </summary>
    Public Function 외상매출잔액() As Double
        외상매출잔액 = 외상매출차변 - 외상매출대변
    End Function
    ''' <summary>
    ''' Same debit-minus-credit rule as 외상매출잔액, applied to the card receivable pair.
    ''' </summary>
    Public Function 카드외상매출잔액() As Double
        카드외상매출잔액 = 카드외상매출차변 - 카드외상매출대변
    End Function
    ''' <summary>
    ''' Runs the one-argument instance query, which overwrites this object's debit/credit fields,
    ''' then reads the three derived balances from those fields into the ByRef arguments.
    ''' </summary>
    Public Function get거래처외상잔액(ByVal str거래처코드 As String, _
                                ByRef d외상매입금잔액 As Double, _
                                ByRef d외상매출금잔액 As Double, _
                                ByRef d카드외상매출금잔액 As Double) As Boolean
        get거래처외상잔액 = Me.get거래처외상잔액(str거래처코드)
        d외상매입금잔액 = Me.외상매입잔액
        d외상매출금잔액 = Me.외상매출잔액
        d카드외상매출금잔액 = Me.카드외상매출잔액
    End Function
    ''' <summary>
    ''' Loads the summed columns into this object's fields and returns True. On an error it cleans
    ''' up and throws a new exception carrying the original's full text, so callers see an exception
    ''' rather than a False result.
    ''' </summary>
    Public Function get거래처외상잔액(ByVal str거래처코드 As String) As Boolean
        get거래처외상잔액 = True
        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader
        Try
            Dim str쿼리문 As String
            Dim str날짜구분문자 As String
            str날짜구분문자 = g_작업환경.str날짜구분문자
            Call setodbcCmd(odbcCmd, odbcDr)
            str쿼리문 = "select sum(외상매입차변) as 외상매입차변합계, sum(외상매입대변) as 외상매입대변합계"
            str쿼리문 = str쿼리문 & ", sum(외상매출차변) as 외상매출차변합계, sum(외상매출대변) as 외상매출대변합계"
            ' A card amount is left out only when 전표종류 equals cls전표종류.대체 and 계정코드 equals '미수'.
            ' When 전표종류 equals 대체 and 계정코드 is NULL, the condition is not true, so the else branch
            ' adds 0. The plain receivable and payable sums have no such filter.
            str쿼리문 = str쿼리문 & _
                            ", sum(case when 전표종류<>'" & cls전표종류.대체 & "' or 계정코드<>'미수' then 카드외상매출차변 else 0 end) as 카드외상매출차변합계"
            str쿼리문 = str쿼리문 & _
                            ", sum(case when 전표종류<>'" & cls전표종류.대체 & "' or 계정코드<>'미수' then 카드외상매출대변 else 0 end) as 카드외상매출대변합계"
            str쿼리문 = str쿼리문 & " from " & TBLNAME_거래처원장
            str쿼리문 = str쿼리문 & " where 거래처코드=?"
            ' A string comparison, so it keeps 자료종류 values that sort at or below '1', such as '0'
            ' and '1'.
            str쿼리문 = str쿼리문 & " and 자료종류 <= '1'"

            ' Both bounds are inclusive. The date values are put into the SQL text between DATE_QT
            ' marks rather than bound as parameters.
            str쿼리문 = str쿼리문 & " and 거래일자 >= " & DATE_QT & cls기준일자종류.기초 & DATE_QT
            str쿼리문 = str쿼리문 & " and 거래일자 <= " & DATE_QT & cls기준일자종류.현재 & DATE_QT
            str쿼리문 = str쿼리문 & " and 폐기여부 = 'N'"
            odbcCmd.CommandText = str쿼리문
            ' OdbcCommand binds ? markers by position, so the single placeholder takes the one
            ' parameter added, and the name given is not used for matching. A Nothing code is sent
            ' as an empty string.
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))
            odbcDr = odbcCmd.ExecuteReader()
            ' A SUM query without GROUP BY yields one row even when nothing matches, with NULL
            ' sums; checknull receives those values.
            If odbcDr.HasRows = True Then
                odbcDr.Read()
                ' Stores the argument exactly as given, even when it was Nothing and an empty
                ' string was queried.
                Me.거래처코드 = str거래처코드
                Me.외상매입차변 = cls공통.checknull(odbcDr("외상매입차변합계"), "D")
                Me.외상매입대변 = cls공통.checknull(odbcDr("외상매입대변합계"), "D")
                Me.외상매출차변 = cls공통.checknull(odbcDr("외상매출차변합계"), "D")
                Me.외상매출대변 = cls공통.checknull(odbcDr("외상매출대변합계"), "D")
                Me.카드외상매출차변 = cls공통.checknull(odbcDr("카드외상매출차변합계"), "D")
                Me.카드외상매출대변 = cls공통.checknull(odbcDr("카드외상매출대변합계"), "D")
            End If
            odbcDr.Close()
        Catch ex As Exception
            get거래처외상잔액 = False
            Call resetodbcCmd(odbcCmd, odbcDr)
            Throw New Exception(ex.ToString())
        End Try
        Call resetodbcCmd(odbcCmd, odbcDr)
    End Function
    '함수 : get거래처외상잔액
    '입력 : 
    '       1) str거래처코드
    '       2) d외상잔액
    '출력 : 거래처코드에 대하여 외상잔액을 구한다.
    '       외상잔액이란 매출매입금미수금 잔액
    '------------------------------------------------------------------------------
    Public Shared Function get거래처외상잔액(ByVal str거래처코드 As String, _
                                ByRef d외상잔액 As Double) As Boolean
        ' Runs the same filtered sums as the instance overload but touches no fields, so it can be
        ' called without an instance.
        get거래처외상잔액 = True
        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader
        Try
            Dim str쿼리문 As String
            Dim d외상매입차변합계 As Double
            Dim d외상매입대변합계 As Double
            Dim d외상매출차변합계 As Double
            Dim d외상매출대변합계 As Double
            Dim d카드외상매출차변합계 As Double
            Dim d카드외상매출대변합계 As Double
            ' Zeroed before the query so the ByRef argument never keeps a caller's earlier value.
            d외상잔액 = 0
            Call setodbcCmd(odbcCmd, odbcDr)
            str쿼리문 = "select sum(외상매입차변) as 외상매입차변합계, sum(외상매입대변) as 외상매입대변합계"
            str쿼리문 = str쿼리문 & ", sum(외상매출차변) as 외상매출차변합계, sum(외상매출대변) as 외상매출대변합계"
            str쿼리문 = str쿼리문 & _
                            ", sum(case when 전표종류<>'" & cls전표종류.대체 & "' or 계정코드<>'미수' then 카드외상매출차변 else 0 end) as 카드외상매출차변합계"
            str쿼리문 = str쿼리문 & _
                            ", sum(case when 전표종류<>'" & cls전표종류.대체 & "' or 계정코드<>'미수' then 카드외상매출대변 else 0 end) as 카드외상매출대변합계"
            str쿼리문 = str쿼리문 & " from " & TBLNAME_거래처원장
            str쿼리문 = str쿼리문 & " where 거래처코드=?"
            str쿼리문 = str쿼리문 & " and 자료종류 <= '1'"
            str쿼리문 = str쿼리문 & " and 거래일자 >= " & DATE_QT & cls기준일자종류.기초 & DATE_QT
            str쿼리문 = str쿼리문 & " and 거래일자 <= " & DATE_QT & cls기준일자종류.현재 & DATE_QT
            str쿼리문 = str쿼리문 & " and 폐기여부 = 'N'"
            odbcCmd.CommandText = str쿼리문
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))
            odbcDr = odbcCmd.ExecuteReader()
            If odbcDr.HasRows = True Then
                odbcDr.Read()
                d외상매입차변합계 = cls공통.checknull(odbcDr("외상매입차변합계"), "D")
                d외상매입대변합계 = cls공통.checknull(odbcDr("외상매입대변합계"), "D")
                d외상매출차변합계 = cls공통.checknull(odbcDr("외상매출차변합계"), "D")
                d외상매출대변합계 = cls공통.checknull(odbcDr("외상매출대변합계"), "D")
                d카드외상매출차변합계 = cls공통.checknull(odbcDr("카드외상매출차변합계"), "D")
                d카드외상매출대변합계 = cls공통.checknull(odbcDr("카드외상매출대변합계"), "D")
            Else
                d외상매입차변합계 = 0
                d외상매입대변합계 = 0
                d외상매출차변합계 = 0
                d외상매출대변합계 = 0
                d카드외상매출차변합계 = 0
                d카드외상매출대변합계 = 0
            End If
            ' The net figure is the receivable balance minus the payable balance. With 외상매출 차변
            ' 1000 and 대변 300 (700), and 외상매입 대변 400 and 차변 100 (300), d외상잔액 is 700 − 300 = 400.
            ' The card totals do not enter this figure.
            d외상잔액 = d외상매출차변합계 - d외상매출대변합계
            d외상잔액 = d외상잔액 - (d외상매입대변합계 - d외상매입차변합계)
            odbcDr.Close()
        Catch ex As Exception
            get거래처외상잔액 = False
            Call resetodbcCmd(odbcCmd, odbcDr)
            Throw New Exception(ex.ToString())
        End Try
        Call resetodbcCmd(odbcCmd, odbcDr)
    End Function

    '==============================================================================
    '함수: write거래처원장레코드
    '입력: 1) scrid ; 화면번호 각각에 화면에 대해서는 화면번호를 설정하여 준다.
    '      2) 거래처원장 ; 거래처원장 속성들을 저장하고 있는 구조체 변수
    '      3) strMethod : 추가이면 DatabaseManager.cls기록종류.추가를 설정하고
    '                     수정이면 DatabaseManager.cls기록종류.변경을 설정한다.
    '      4) b중복자료무시
    '출력: Boolean, 거래처원장자료의 추가 또는 수정에 성공/실패
    '------------------------------------------------------------------------------
    Public Function write거래처원장레코드(ByVal scrid As String, _
                                    ByRef 거래처원장 As cls거래처원장, _
                                    ByVal strMethod As String, _
                                    Optional ByVal b중복자료무시 As Boolean = False) As Boolean
        ' Whether the row exists, and which row an update targets, come from Me.ID. Every value
        ' written comes from 거래처원장, which may or may not be this same object.
        write거래처원장레코드 = False
        Dim b추가 As Boolean = False
        b추가 = True
        Dim str쿼리문 As String
        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader
        Dim target테이블 As String = ""
        Dim str날짜 As String
        ' With DB명 "X" and DB소유자 "Y", the SQL names X.Y.거래처원장. With only DB명 "X", it names
        ' X.거래처원장.
        If DB명 <> "" Then
            target테이블 = DB명
            If DB소유자 <> "" Then
                target테이블 = target테이블 & "." & DB소유자
            End If
            target테이블 = target테이블 & "."
        End If
        Try
            Call setodbcCmd(odbcCmd, odbcDr)
            ' ToShortDateString follows the current culture. The same text is reused for the
            ' insert and for the ID lookup, so both compare the same literal.
            str날짜 = DATE_QT & 거래처원장.거래일자.ToShortDateString() & DATE_QT
            ' An ID of 0 skips the lookup, so b추가 stays True and the record is inserted.
            If Me.ID <> 0 Then
                '같은거래처원장 자료가 존재하면
                str쿼리문 = "select * from " & target테이블 & TBLNAME_거래처원장
                str쿼리문 = str쿼리문 & " where id=" & Me.ID
                odbcCmd.CommandText = str쿼리문
                odbcDr = odbcCmd.ExecuteReader()
                If odbcDr.HasRows Then
                    b추가 = False
                End If
                odbcDr.Close()
            End If
            ' An existing row under 추가 is either silently accepted, returning True without
            ' writing, or raises an error. Any other strMethod updates an existing row, and
            ' inserts when no row is found, even under 변경.
            If strMethod = DatabaseManager.cls기록종류.추가 And b추가 = False Then
                If b중복자료무시 Then
                    write거래처원장레코드 = True
                    Exit Try
                Else
                    Throw New Exception("추가할 자료가 이미 존재합니다." & vbCrLf & _
                                        "ID=" & Me.ID & vbCrLf & _
                                        "위 자료를 확인하여 주십시오.")
                End If
            End If
            If b추가 Then
                str쿼리문 = "insert into " & target테이블 & TBLNAME_거래처원장
                str쿼리문 = str쿼리문 & " (거래일자, 전표번호, 전표종류, 거래처코드, 매입금액, 매출금액, 외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변, 카드외상매출차변, 카드외상매출대변, 폐기여부, 고객담당자, 계정코드)"
                ' Date, 전표번호 and amounts go into the SQL text through Visual Basic's default
                ' conversion to string, while the four string columns are ? placeholders.
                str쿼리문 = str쿼리문 & "  values(" & _
                                    str날짜 & _
                                    "," & 거래처원장.전표번호 & _
                                    ",?"
                str쿼리문 = str쿼리문 & _
                            ",?," & _
                             거래처원장.매입금액 & "," & _
                             거래처원장.매출금액

                str쿼리문 = str쿼리문 & _
                            "," & 거래처원장.외상매입차변 & "," & _
                            거래처원장.외상매입대변


                str쿼리문 = str쿼리문 & _
                            "," & 거래처원장.외상매출차변 & "," & _
                            거래처원장.외상매출대변
                str쿼리문 = str쿼리문 & _
                            "," & 거래처원장.카드외상매출차변 & "," & _
                            거래처원장.카드외상매출대변

                ' 폐기여부 is always inserted as 'N', whatever the record's field holds.
                str쿼리문 = str쿼리문 & _
                            ",'N'"

                str쿼리문 = str쿼리문 & _
                            ",?"
                str쿼리문 = str쿼리문 & _
                            ",?"

                str쿼리문 = str쿼리문 & ")"
                odbcCmd.CommandText = str쿼리문
                ' The AddWithValue order must match the ? order in the statement: 전표종류, 거래처코드,
                ' 고객담당자, 계정코드. A Nothing value is sent as an empty string.
                odbcCmd.Parameters.Clear()
                odbcCmd.Parameters.AddWithValue("전표종류", If(거래처원장.전표종류, ""))
                odbcCmd.Parameters.AddWithValue("거래처코드", If(거래처원장.거래처코드, ""))
                odbcCmd.Parameters.AddWithValue("고객담당자", If(거래처원장.고객담당자, ""))
                odbcCmd.Parameters.AddWithValue("계정코드", If(거래처원장.계정코드, ""))
            Else
                ' The update leaves 거래일자, 전표번호 and 자료종류 as they are.
                str쿼리문 = "update " & target테이블 & TBLNAME_거래처원장
                ' The update rewrites 폐기여부 from the record, so a value other than 'N' drops the
                ' row from the balance sums. 사업장코드 is not touched either.
                str쿼리문 = str쿼리문 & " set 전표종류=?"
                str쿼리문 = str쿼리문 & ",거래처코드=?"
                str쿼리문 = str쿼리문 & ",매입금액=" & 거래처원장.매입금액
                str쿼리문 = str쿼리문 & ",매출금액=" & 거래처원장.매출금액

                str쿼리문 = str쿼리문 & ",외상매입차변=" & 거래처원장.외상매입차변
                str쿼리문 = str쿼리문 & ",외상매입대변=" & 거래처원장.외상매입대변

                str쿼리문 = str쿼리문 & ",외상매출차변=" & 거래처원장.외상매출차변
                str쿼리문 = str쿼리문 & ",외상매출대변=" & 거래처원장.외상매출대변
                str쿼리문 = str쿼리문 & ",카드외상매출차변=" & 거래처원장.카드외상매출차변
                str쿼리문 = str쿼리문 & ",카드외상매출대변=" & 거래처원장.카드외상매출대변

                str쿼리문 = str쿼리문 & ",폐기여부=?"
                str쿼리문 = str쿼리문 & ",고객담당자=?"
                str쿼리문 = str쿼리문 & ",계정코드=?"
                str쿼리문 = str쿼리문 & " where ID=" & Me.ID
                odbcCmd.CommandText = str쿼리문
                ' Five positional placeholders, bound in statement order: 전표종류, 거래처코드, 폐기여부,
                ' 고객담당자, 계정코드.
                odbcCmd.Parameters.Clear()
                odbcCmd.Parameters.AddWithValue("전표종류", If(거래처원장.전표종류, ""))
                odbcCmd.Parameters.AddWithValue("거래처코드", If(거래처원장.거래처코드, ""))
                odbcCmd.Parameters.AddWithValue("폐기여부", If(거래처원장.폐기여부, ""))
                odbcCmd.Parameters.AddWithValue("고객담당자", If(거래처원장.고객담당자, ""))
                odbcCmd.Parameters.AddWithValue("계정코드", If(거래처원장.계정코드, ""))
            End If
            odbcCmd.ExecuteNonQuery()
            If b추가 Then
                odbcCmd.Parameters.Clear()
                ' The new ID is looked up by 자료종류 '0', 거래일자, 전표번호 and 거래처코드, and the first row returned
                ' is taken. This finds the new row because the insert leaves 자료종류 to its column
                ' default of '0'. The ID goes to 거래처원장.ID, not Me.ID.
                odbcCmd.CommandText = "select ID from " & target테이블 & TBLNAME_거래처원장 & _
                                            " where " & _
                                            "   자료종류='" & "0" & "'" & _
                                            " and 거래일자=" & str날짜 & _
                                            " and 전표번호=" & 거래처원장.전표번호 & _
                                            " and 거래처코드=?"
                odbcCmd.Parameters.AddWithValue("거래처코드", If(거래처원장.거래처코드, ""))
                odbcDr = odbcCmd.ExecuteReader()
                ' If the lookup finds no row, 거래처원장.ID keeps its earlier value, and the function
                ' still returns True.
                If odbcDr.HasRows Then
                    odbcDr.Read()
                    거래처원장.ID = CInt(cls공통.checknull(odbcDr.GetValue(odbcDr.GetOrdinal("ID")), "N"))
                End If
                odbcDr.Close()
            End If
            write거래처원장레코드 = True
        Catch ex As Exception
            ' The command is released before the exception is rethrown. The function then returns
            ' no value, and the caller gets an exception whose message holds the original
            ' exception's full text.
            Call resetodbcCmd(odbcCmd, odbcDr)
            Throw New Exception(ex.ToString())
        End Try
        Call resetodbcCmd(odbcCmd, odbcDr)
    End Function

    '==============================================================================
    Public strFieldsArray_외상잔액_통합() As String = New String() { _
                                                        "사업장명", "고객담당자", _
                                                        "거래처명", _
                                                        "상호", "사업자번호", _
                                                        "거래처코드", _
                                                        "대표자명", "대표자긴급전화", _
                                                        "긴급전화", _
                                                        "담당자명", "담당자긴급전화", _
                                                        "기초외상매출잔액", "기초카드외상매출잔액", "기초외상매입잔액", "기초외상잔액", _
                                                        "외상매출잔액", "카드외상매출잔액", "외상매입잔액", "외상잔액", "수금예정액", "여신한도액", "여신일수", _
                                                        "확인일자", "적요", _
                                                        "주소", _
                                                        "사업장코드"}
End Class
