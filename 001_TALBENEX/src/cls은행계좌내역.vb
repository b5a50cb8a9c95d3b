' Reads and writes bank-account ledger rows in the 계좌내역 table and its staging copy 계좌내역_임시 through
' ODBC, with SQL built by string concatenation. It also renders those rows into FarPoint
' spreadsheets. Each method borrows a command and reader from DatabaseManager.setodbcCmd and
' returns them with resetodbcCmd on both the normal path and the exception path. Entries are
' staged in the 임시 table by the write…임시레코드 methods, moved into 계좌내역 by copy계좌내역임시레코드, and copied
' back into staging under a new 전표번호 by copy계좌내역레코드. Balances come from SUM queries over rows
' whose 폐기여부 is 'N', and the 자료종류 '1' rows written by write기초잔액 hold each account's opening
' amounts.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc

''' <summary>
''' An instance holds one ledger row in its public fields. The Shared members work on the tables
''' directly and need no instance.
''' </summary>
Public Class cls은행계좌내역

	'//* table관련상수

	Public scrid As String

    ''' <summary>
    ''' These table names are Shared and writable, so changing one redirects every query in the
    ''' class that names it, including the joins and the INSERT … SELECT copies.
    ''' </summary>
    Public Shared TBLNAME_계좌내역 As String = "계좌내역"
    Public Shared TBLNAME_계좌내역임시 As String = "계좌내역_임시"

	''' <summary>
	''' When DB명 is non-empty, the delete, write계좌내역레코드 and copy계좌내역임시레코드 methods put a prefix
	''' before the table name. For example, DB명 A with DB소유자 dbo gives A.dbo.계좌내역, and an empty
	''' DB소유자 gives A.계좌내역.
	''' </summary>
	Public DB명 As String           ' DB or DATABASE을 지칭
	Public DB소유자 As String       ' 테이블의 소유자

	''' <summary>
	''' The column order here must match the VALUES order in every INSERT that uses this list. ID,
	''' 사업장코드, 은행코드 and 개설번호 are not listed, so those columns take their table defaults.
	''' </summary>
	Public Const 계좌내역레코드필드 As String = _
				 "거래일자, 자료종류, 전표번호, 전표종류, 거래처코드, 계좌번호, 적요, 입금액, 출금액, 비고, 폐기여부"

	Dim odbcCmd As OdbcCommand
	Dim odbcRd As OdbcDataReader

    ''' <summary>
    ''' Set from the staging table's identity column after write계좌내역임시레코드 inserts a new row.
    ''' </summary>
    Public ID As Long

    Public 거래일자 As Date
	''' <summary>
	''' '0' is the value that ordinary entries carry. Rows written by write기초잔액 carry '1' instead.
	''' </summary>
	Public 자료종류 As String = "0"
	Public 전표번호 As Integer
    Public 전표종류 As String
    Public 전표종류명 As String
	Public 거래처코드 As String
	Public 거래처명 As String
    Public 계좌번호 As String
    Public 계좌명 As String
    Public 은행명 As String
    Public 적요 As String
    Public 입금액 As Double
    Public 출금액 As Double
	Public 비고 As String
	''' <summary>
	''' The balance queries count only rows marked 'N'. Both loadSpread methods can be switched to
	''' show only 'Y' rows instead.
	''' </summary>
	Public 폐기여부 As String = "N"

    ''' <summary>
    ''' Stores the screen id and clears the display and amount fields through initData. The key
    ''' fields keep their type defaults.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        MyBase.New()
        Me.scrid = scr_id
        initData()
    End Sub

    ''' <summary>
    ''' Clears only the names, 적요, the two amounts and 폐기여부. 거래일자, 전표번호, 전표종류, 계좌번호 and 거래처코드 are
    ''' kept. get계좌내역임시레코드 depends on this, because it calls this method and then uses those keys to
    ''' validate and query.
    ''' </summary>
    Public Sub initData()
        계좌명 = ""
        은행명 = ""
        적요 = ""
        입금액 = 0
        출금액 = 0
        폐기여부 = "N"
    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a '…' literal; for example ab'c becomes
    ''' ab''c. The % and _ characters are left as they are.
    ''' </summary>
    Private Shared Function toSqlStr(ByVal sz As String) As String
        sz = Replace(sz, "'", "''")
        ' MySQL treats a backslash as an escape character inside string literals, so on that
        ' engine each backslash is doubled.
        If g_작업환경.DB종류 = "MYSQL" Then sz = Replace(sz, "\", "\\")
        Return sz
    End Function

    ''' <summary>
    ''' Issues a CREATE TABLE in the dialect named by g_작업환경.DB종류. Any exception during the build or
    ''' execute is caught and ignored while bOK stays True. So once g_canDoQuery allows the call,
    ''' the result is True whether or not the table was created, for example when the table already
    ''' exists.
    ''' </summary>
    Public Shared Function create계좌내역(ByVal scrid As String) As Boolean
        Dim szsql As String
        Dim bOK As Boolean

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader


        bOK = True
        Try
            ' When the screen id is refused, the method shows a message and returns False before
            ' any command is borrowed. The resetodbcCmd call below is then not reached.
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Return False
            End If

            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            szsql = "CREATE TABLE " & TBLNAME_계좌내역

            szsql = szsql & "("

            ' MySQL marks the identity column with AUTO_INCREMENT, and every other engine uses
            ' IDENTITY(1,1).
            If (g_작업환경.DB종류 = "MYSQL") Then
                szsql = szsql & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                szsql = szsql & "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            szsql = szsql & "사업장코드     VARCHAR (10)  NULL ,"
            szsql = szsql & "거래일자       datetime NOT NULL ,"
            szsql = szsql & "자료종류       char (1)  NOT NULL  DEFAULT '0',"
            szsql = szsql & "전표번호       int NOT NULL  DEFAULT 0,"
            szsql = szsql & "전표종류       VARCHAR (2)  NULL ,"
            szsql = szsql & "거래처코드     VARCHAR (32)  NOT NULL  DEFAULT '',"

            szsql = szsql & "계좌번호       VARCHAR (32)  NOT NULL DEFAULT '',"
            szsql = szsql & "은행코드       VARCHAR (2)  NOT NULL DEFAULT '',"
            szsql = szsql & "개설번호       VARCHAR (2)  NOT NULL DEFAULT '',"

            szsql = szsql & "적요           VARCHAR (1024)  NULL ,"
            ' No comma is added after g_strFloat, so that string must carry both the column type
            ' and its trailing separator.
            szsql = szsql & "입금액         " & DatabaseManager.g_strFloat
            szsql = szsql & "출금액         " & DatabaseManager.g_strFloat
            szsql = szsql & "비고           VARCHAR (255)  NULL ,"
            szsql = szsql & "폐기여부       VARCHAR (1)  NULL  DEFAULT 'N',"
            ' The first five key columns can repeat across rows, because ID completes the primary
            ' key. U1 keeps ID unique on its own.
            szsql = szsql & "CONSTRAINT PK_계좌내역 PRIMARY KEY (거래일자,자료종류,계좌번호,전표번호,거래처코드,ID),"
            szsql = szsql & "CONSTRAINT U1_계좌내역 UNIQUE (ID)"

            ' g_strCHARSET is appended after the closing parenthesis, where table options go.
            szsql = szsql & ") " & DatabaseManager.g_strCHARSET

            odbcCmd.CommandText = szsql

            odbcCmd.ExecuteNonQuery()

        Catch e As Exception
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bOK

    End Function

    ''' <summary>
    ''' Uses the same layout as create계좌내역 except that 계좌번호 has no DEFAULT, so every insert into
    ''' staging must supply it. Error handling and the return value behave the same way.
    ''' </summary>
    Public Shared Function create계좌내역_임시(ByVal scrid As String) As Boolean
        Dim szsql As String
        Dim bOK As Boolean

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        bOK = True
        Try
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Return False
            End If

            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            szsql = "CREATE TABLE " & TBLNAME_계좌내역임시

            szsql = szsql & "("

            If (g_작업환경.DB종류 = "MYSQL") Then
                szsql = szsql & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                szsql = szsql & "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If


            szsql = szsql & "사업장코드     VARCHAR (10)    NULL ,"
            szsql = szsql & "거래일자       datetime        NOT NULL ,"
            szsql = szsql & "자료종류       char (1)        NOT NULL  DEFAULT '0',"
            szsql = szsql & "전표번호       int             NOT NULL  DEFAULT 0,"
            szsql = szsql & "전표종류       VARCHAR (2)     NULL ,"
            szsql = szsql & "거래처코드     VARCHAR (32)    NOT NULL  DEFAULT '',"

            ' NOT NULL with no default here, unlike the main table.
            szsql = szsql & "계좌번호       VARCHAR (32)    NOT NULL ,"
            szsql = szsql & "은행코드       VARCHAR (2)     NOT NULL DEFAULT '',"
            szsql = szsql & "개설번호       VARCHAR (2)     NOT NULL DEFAULT '',"

            szsql = szsql & "적요           VARCHAR (1024)  NULL ,"
            szsql = szsql & "입금액     " & DatabaseManager.g_strFloat

            szsql = szsql & "출금액     " & DatabaseManager.g_strFloat

            szsql = szsql & "비고           VARCHAR (255)   NULL ,"
            szsql = szsql & "폐기여부       VARCHAR (1)     NULL  DEFAULT 'N',"
            ' The constraint names differ from the main table's names. SQL Server requires
            ' constraint names to be unique within a schema.
            szsql = szsql & "CONSTRAINT PK_계좌내역임시 PRIMARY KEY (거래일자,자료종류,계좌번호,전표번호,거래처코드,ID),"
            szsql = szsql & "CONSTRAINT U1_계정내역임시 UNIQUE (ID)"

            szsql = szsql & ") " & DatabaseManager.g_strCHARSET

            odbcCmd.CommandText = szsql

            odbcCmd.ExecuteNonQuery()

        Catch e As Exception
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bOK

    End Function

    ''' <summary>
    ''' Sums 입금액 and 출금액 over 'N' rows dated from 기초 through 현재 whose 자료종류 is at most '1',
    ''' optionally for a single 계좌번호, and returns 입금액 minus 출금액 in d잔액. An empty 계좌번호 sums over
    ''' every account. Errors are rethrown wrapped around the original exception text, so callers
    ''' get an exception rather than False.
    ''' </summary>
    Public Function get누계잔액(ByVal str계좌번호 As String, ByRef d잔액 As Double) As Boolean

        Dim str조건 As String
        Dim str차대 As String
        Dim d입금액 As Double
        Dim d출금액 As Double
        Dim bOK As Boolean

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        bOK = True

        Try
            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            '//* 검색조건 정리
            str조건 = ""

            ' With an account number the filter becomes " and ( 계좌번호='…')", which is appended
            ' after the fixed date and type conditions.
            If str계좌번호 <> "" Then
                str조건 = str조건 & " 계좌번호='" & toSqlStr(str계좌번호) & "'"
            End If

            If str조건 <> "" Then
                str조건 = " and (" & str조건 & ")"
            End If


            '//* 기초,반제,반입인 경우 sum을 한다.
            odbcCmd.CommandText = "select sum(입금액) as 입금액누계, sum(출금액) as 출금액누계 from " & _
                                  TBLNAME_계좌내역 & " where 거래일자 >=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초 _
                                  & DatabaseManager.DATE_QT & " AND 거래일자 <= " & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재 & DatabaseManager.DATE_QT _
                                  & " AND 자료종류 <='" & "1" & "'" & str조건 & " AND 폐기여부='N'"

            ' 자료종류 <= '1' is a string comparison that admits both the ordinary '0' rows and the
            ' opening '1' rows.
            odbcRd = odbcCmd.ExecuteReader

            d입금액 = 0
            d출금액 = 0

            ' SUM with no matching rows still returns one row holding NULLs. The conversion of
            ' that NULL case is left to cls공통.checknull with the 'D' mode.
            If odbcRd.HasRows Then
                odbcRd.Read()
                d입금액 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("입금액누계")), "D")
                d출금액 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("출금액누계")), "D")
            End If

            odbcRd.Close()

            ' str차대 is fixed to '차', so d잔액 is always 입금액 minus 출금액. For example, 500 in and 200
            ' out give 300.
            str차대 = "차"
            Select Case str차대
                Case "차"
                    d잔액 = d입금액 - d출금액
                Case "대"
                    d잔액 = d출금액 - d입금액
                Case Else
                    d잔액 = d입금액 - d출금액
            End Select

        Catch e As Exception
            bOK = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bOK

    End Function
    ''' <summary>
    ''' Returns the balance brought into dt기준일자 within that date's calendar year. The sum starts at
    ''' the first day of the year, so totals from earlier years, and any row dated at the 기초 date
    ''' unless it falls in that year, are not included. The result is 입금액 minus 출금액.
    ''' </summary>
    Public Function get집계잔액(ByVal str계좌번호 As String, ByVal dt기준일자 As Date, ByRef d잔액 As Double, _
                                Optional ByVal b기준일포함 As Boolean = False) As Boolean
        '//* 기초잔액을 구하여주십시오.

        Dim str조건 As String
        Dim str차대 As String
        Dim d입금액 As Double
        Dim d출금액 As Double
        Dim sz당기시작일자 As String
        Dim bOK As Boolean

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        bOK = True
        ' Format "0000" pads the year to four digits, and the fixed -01-01 suffix makes the
        ' literal name that year's first day.
        sz당기시작일자 = DatabaseManager.DATE_QT & Format(dt기준일자.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT

        Try

            Dim szOper As String = " <= "

            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            ' Four cases. With b기준일포함 the range ends with <= and 자료종류 <= '1', so the whole day is
            ' included. Without it on an ordinary day, the range ends with < so that day's rows
            ' are left out. Without it on the year's first day, the test becomes <= with 자료종류 =
            ' '1', so only opening rows of that day count.
            Dim sz거래일자구분 As String = " < "
            If b기준일포함 Or (dt기준일자.Month = 1 And dt기준일자.Day = 1) Then sz거래일자구분 = " <= "
            If (Not b기준일포함) And (dt기준일자.Month = 1 And dt기준일자.Day = 1) Then szOper = " = "

            '//* 검색조건 정리
            str조건 = ""

            If str계좌번호 <> "" Then
                str조건 = str조건 & " 계좌번호='" & toSqlStr(str계좌번호) & "'"
            End If

            If str조건 <> "" Then
                str조건 = " and (" & str조건 & ")"
            End If

            '//* 기초잔액을 구하기 위하여 sum을 한다.
            odbcCmd.CommandText = "select sum(입금액) as 입금액누계, sum(출금액) as 출금액누계 from " & _
                          TBLNAME_계좌내역 & " where 거래일자 >=" & sz당기시작일자 & " AND 거래일자 " & sz거래일자구분 & DatabaseManager.DATE_QT & dt기준일자.ToShortDateString & DatabaseManager.DATE_QT _
                          & " AND 자료종류 " & szOper & "'" & "1" & "'" & str조건 & " AND 폐기여부='N'"

            ' The year start uses a fixed year-01-01 form, while dt기준일자 is written with
            ' ToShortDateString and so follows the current culture's short date pattern.
            odbcRd = odbcCmd.ExecuteReader
            d입금액 = 0
            d출금액 = 0

            If odbcRd.HasRows Then
                odbcRd.Read()
                d입금액 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("입금액누계")), "D")
                d출금액 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("출금액누계")), "D")
            End If

            odbcRd.Close()

            str차대 = "차"
            Select Case str차대
                Case "차"
                    d잔액 = d입금액 - d출금액
                Case "대"
                    d잔액 = d출금액 - d입금액
                Case Else
                    d잔액 = d입금액 - d출금액
            End Select

        Catch e As Exception
            bOK = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bOK

    End Function

    ''' <summary>
    ''' Writes the opening balance using this instance's 거래처코드, 계좌번호, 입금액 and 출금액.
    ''' </summary>
    Public Function write기초잔액() As Boolean
        Return write기초잔액(거래처코드, 계좌번호, 입금액, 출금액)
    End Function

    ''' <summary>
    ''' Inserts or updates the account's opening row. It looks for a row dated 기초 with 자료종류 '1' for
    ''' the account, updates 거래처코드 and both amounts if one exists, and inserts a new row otherwise.
    ''' The lookup ignores 폐기여부, so a discarded opening row is updated rather than a second one
    ''' being added.
    ''' </summary>
    Public Function write기초잔액(ByVal str거래처코드 As String, ByVal str계좌번호 As String, ByVal d입금액 As Double, ByVal d출금액 As Double) As Boolean

        Dim bOK As Boolean

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        bOK = True
        Try
            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.CommandText = "select * from " & TBLNAME_계좌내역 & " where 거래일자 = " & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초 _
                 & DatabaseManager.DATE_QT & " and 자료종류='" & "1" & "'" & " and 계좌번호='" & toSqlStr(str계좌번호) & "'"

            odbcRd = odbcCmd.ExecuteReader()
            ' Only the presence of rows matters here; none of their values are read.
            If odbcRd.HasRows Then
                '//* 기초인 경우 Update
                odbcRd.Close()
                ' The reader is closed before CommandText is replaced, because the same command
                ' runs the write. The amounts are concatenated through default string conversion
                ' and so follow the current number format.
                odbcCmd.CommandText = "update " & TBLNAME_계좌내역 & " set 거래처코드='" & toSqlStr(str거래처코드) & "'" & ", 입금액=" & d입금액 _
                    & ", 출금액=" & d출금액 & " where 거래일자 = " & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초 _
                    & DatabaseManager.DATE_QT & " and 자료종류='" & "1" & "'" & " and 계좌번호='" & toSqlStr(str계좌번호) & "'"
            Else
                odbcRd.Close()
                odbcCmd.CommandText = "insert into " & TBLNAME_계좌내역 & "(거래처코드, 계좌번호, 거래일자, 자료종류, 입금액, 출금액)" & _
                    " values (" & "'" & toSqlStr(str거래처코드) & "'" & ",'" & toSqlStr(str계좌번호) & "'" & ", " & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초 _
                    & DatabaseManager.DATE_QT & ", '" & "1" & "'" & ", " & d입금액 & ", " & d출금액 & ")"
            End If
            odbcCmd.ExecuteNonQuery()
        Catch e As Exception
            bOK = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bOK

    End Function
    ''' <summary>
    ''' Uses this instance's 계좌번호.
    ''' </summary>
    Public Function get기초잔액(ByVal scrid As String) As Boolean

        Return get기초잔액(scrid, 계좌번호)

    End Function

    ''' <summary>
    ''' Loads the account's opening row into this instance's 입금액, 출금액, 거래처코드 and 거래처명. When no row
    ''' exists, those fields become zeros and empty strings. The lookup ignores 폐기여부, and when
    ''' several rows match, only the first row the reader returns is used.
    ''' </summary>
    Public Function get기초잔액(ByVal scrid As String, ByVal str계좌번호 As String) As Boolean

        Dim bOK As Boolean
        Dim sz거래처명 As String
        Dim sz거래처코드 As String

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        bOK = True

        Try

            With g_작업환경
                ' When the customer master is kept separately, its column names come from
                ' m_cls거래처마스터_필드정보. If no name column is configured, the SELECT returns a constant
                ' '' so the 거래처명 read below still finds a column.
                If .DB분리여부_거래처마스터 Then
                    With .m_cls거래처마스터_필드정보
                        If .거래처명 <> "" Then
                            sz거래처명 = ", 거래처." & .거래처명 & " as 거래처명"
                        Else
                            sz거래처명 = ", '' as 거래처명"
                        End If
                        sz거래처코드 = .거래처코드
                    End With
                Else
                    ' The leading comma belongs to the fragment, which gives "select 내역.*,거래처.거래처명
                    ' from …".
                    sz거래처명 = ",거래처.거래처명"
                    sz거래처코드 = "거래처코드"
                End If
            End With
            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.CommandText = "select 내역.*" & sz거래처명 & " from " & TBLNAME_계좌내역 & " 내역" & " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처" & _
                " on 내역.거래처코드=거래처." & sz거래처코드 & " where 내역.거래일자=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초 _
                & DatabaseManager.DATE_QT & " and 내역.자료종류='" & "1" & "'" & " and 내역.계좌번호='" & toSqlStr(str계좌번호) & "'"


            odbcRd = odbcCmd.ExecuteReader()
            If odbcRd.HasRows Then
                odbcRd.Read()

                입금액 = cls공통.checknull(odbcRd("입금액"), "D")
                출금액 = cls공통.checknull(odbcRd("출금액"), "D")
                거래처코드 = cls공통.checknull(odbcRd("거래처코드"), "S")
                거래처명 = cls공통.checknull(odbcRd("거래처명"), "S")

            Else
                입금액 = 0

                출금액 = 0
                거래처코드 = ""
                거래처명 = ""
            End If
            odbcRd.Close()

        Catch e As Exception
            bOK = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bOK

    End Function
    ''' <summary>
    ''' Deletes every staging row with this 거래일자 and 전표번호, across all accounts and every 자료종류 and
    ''' 폐기여부 value.
    ''' </summary>
    Public Function delete계좌내역임시레코드(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer) As Boolean

        Dim szTableName As String
        Dim sz거래일자 As String
        Dim bOK As Boolean

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        szTableName = ""
        If DB명 <> "" Then
            szTableName = DB명
            If DB소유자 <> "" Then
                szTableName = szTableName & "." & DB소유자
            End If
            szTableName = szTableName & "."
        End If
        bOK = True

        Try
            ' The date literal opens with g_작업환경.str날짜구분문자 and closes with DATE_QT. The write and
            ' copy methods use the same pairing, so the literals they build compare alike.
            sz거래일자 = g_작업환경.str날짜구분문자 & dt거래일자.ToShortDateString & DatabaseManager.DATE_QT

            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.CommandText = "delete from " & szTableName & TBLNAME_계좌내역임시 & " where 거래일자=" & sz거래일자 _
            & " and 전표번호=" & n전표번호

            odbcCmd.ExecuteNonQuery()
        Catch e As Exception
            bOK = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bOK

    End Function

    ''' <summary>
    ''' Removes only the ordinary '0' rows of the slip from 계좌내역, for every account and both 폐기여부
    ''' values. Opening '1' rows on the same date are kept.
    ''' </summary>
    Public Function delete계좌내역레코드(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer) As Boolean

        Dim szTableName As String
        Dim sz거래일자 As String
        Dim bOK As Boolean

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        szTableName = ""
        If DB명 <> "" Then
            szTableName = DB명
            If DB소유자 <> "" Then
                szTableName = szTableName & "." & DB소유자
            End If
            szTableName = szTableName & "."
        End If
        bOK = True

        Try

            sz거래일자 = g_작업환경.str날짜구분문자 & dt거래일자.ToShortDateString & DatabaseManager.DATE_QT

            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            odbcCmd.CommandText = "delete from " & szTableName & TBLNAME_계좌내역 & " where 거래일자=" & sz거래일자 _
                & " and 자료종류='" & "0" & "'" & " and 전표번호=" & n전표번호

            odbcCmd.ExecuteNonQuery()
        Catch e As Exception
            bOK = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bOK
    End Function

    Private Sub checkData()

        If Trim(자료종류) = "" Then

        End If

    End Sub

    ''' <summary>
    ''' Writes the given record into 계좌내역, with the DB명 prefix when set, and returns True. Each call
    ''' inserts a new row; strMethod does not change that. Values come from the argument rather than
    ''' from this instance, and 폐기여부 is always written as 'N'.
    ''' </summary>
    Public Function write계좌내역레코드(ByRef 계좌내역 As cls은행계좌내역, ByVal strMethod As String) As Boolean

        Dim szTableName As String
        Dim sz거래일자 As String
        Dim bOK As Boolean

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        szTableName = ""
        If DB명 <> "" Then
            szTableName = DB명
            If DB소유자 <> "" Then
                szTableName = szTableName & "." & DB소유자
            End If
            szTableName = szTableName & "."
        End If

        bOK = True

        Try
            checkData()

            sz거래일자 = g_작업환경.str날짜구분문자 & 계좌내역.거래일자.ToShortDateString & DatabaseManager.DATE_QT

            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            Dim bNewRecord As Boolean

            bNewRecord = True

            If bNewRecord Then
                With 계좌내역
                    ' 자료종류 is taken from the record. Because ID completes the primary key,
                    ' repeating the same date, slip and account adds a further row instead of
                    ' failing.
                    odbcCmd.CommandText = "insert into " & szTableName & TBLNAME_계좌내역 & " (" & 계좌내역레코드필드 & ")" _
                  & "  values(" & sz거래일자 & ",'" & toSqlStr(.자료종류) & "'," & .전표번호 & ",'" & toSqlStr(.전표종류) & "'" _
                  & ",'" & toSqlStr(.거래처코드) & "','" & toSqlStr(.계좌번호) & "','" & toSqlStr(.적요) & "'," _
                  & 계좌내역.입금액 & "," & 계좌내역.출금액 _
                  & ",'" & toSqlStr(.비고) & "'" & "," & "'N'" & ")"
                End With
            Else
                With 계좌내역
                    odbcCmd.CommandText = "update " & szTableName & TBLNAME_계좌내역 _
                        & " set 전표종류='" & toSqlStr(.전표종류) & "'" & ",거래처코드='" & toSqlStr(.거래처코드) & "'" & ",적요='" & toSqlStr(.적요) & "'" _
                        & ",입금액=" & .입금액 & ",출금액=" & .출금액 & ",비고='" & toSqlStr(.비고) & "'" _
                        & " where 거래일자=" & sz거래일자 & " and 자료종류='" & "0" & "'" & " and 전표번호=" & .전표번호 _
                        & " and 계좌번호='" & toSqlStr(.계좌번호) & "'" _
                        & " and 폐기여부='" & "N" & "'"

                End With

            End If

            odbcCmd.ExecuteNonQuery()

        Catch e As Exception
            bOK = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bOK

    End Function

    ''' <summary>
    ''' Inserts or updates one staging row identified by 거래일자, 전표번호 and 계좌번호. With strMethod "추가",
    ''' an existing row triggers a message and False is returned without writing. Any other
    ''' strMethod updates the match. After an insert, the new row's ID is read back into 계좌내역.ID.
    ''' </summary>
    Public Function write계좌내역임시레코드(ByRef 계좌내역 As cls은행계좌내역, ByVal strMethod As String) As Boolean

        Dim sz거래일자 As String
        Dim bOK As Boolean
        Dim bNewRecord As Boolean

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        bOK = True

        Try
            sz거래일자 = g_작업환경.str날짜구분문자 & 계좌내역.거래일자.ToShortDateString & DatabaseManager.DATE_QT

            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            '//* 조회하여 해당 레코드에 대한
            odbcCmd.CommandText = "select * from " & TBLNAME_계좌내역임시 _
                        & " where 거래일자=" & sz거래일자 _
                        & " and 전표번호=" & 계좌내역.전표번호 & " and 계좌번호='" & toSqlStr(계좌내역.계좌번호) & "'"

            ' This lookup ignores 자료종류 and 폐기여부, while the UPDATE below requires '0' and 'N'. So
            ' if the only match is a discarded row or a '1' row, bNewRecord becomes False but the
            ' UPDATE changes nothing.
            odbcRd = odbcCmd.ExecuteReader

            bNewRecord = True

            If odbcRd.HasRows Then
                bNewRecord = False
            End If

            odbcRd.Close()

            ' "추가" is compared as exact text, so any other value, including an empty one, allows
            ' an existing row to be updated.
            If strMethod = "추가" And (Not bNewRecord) Then
                MsgBox("write계좌내역임시레코드(): 추가할 자료가 이미 존재합니다" & vbCrLf _
                     & "거래일자=" & sz거래일자 & vbCrLf _
                     & "전표번호=" & 계좌내역.전표번호 & vbCrLf _
                     & "계좌번호=" & 계좌내역.계좌번호 & vbCrLf _
                     & "위 자료를 확인하여 주십시오", vbCritical)
                bOK = False
                ' Exit Try skips the write but still reaches resetodbcCmd, so the command is
                ' released and False is returned.
                Exit Try
            End If

            If bNewRecord Then
                With 계좌내역
                    ' Staging inserts always store 자료종류 '0', whatever the record holds.
                    odbcCmd.CommandText = "insert into " & TBLNAME_계좌내역임시 & " (" & 계좌내역레코드필드 & ")" _
                      & "  values(" & sz거래일자 & ",'" & "0" & "'," & 계좌내역.전표번호 & ",'" & toSqlStr(계좌내역.전표종류) & "'" _
                      & ",'" & toSqlStr(계좌내역.거래처코드) & "','" & toSqlStr(계좌내역.계좌번호) _
                      & "','" & toSqlStr(계좌내역.적요) & "'," & 계좌내역.입금액 & "," & 계좌내역.출금액 _
                      & ",'" & toSqlStr(계좌내역.비고) & "'" & "," & "'N'" & ")"

                End With
            Else
                With 계좌내역
                    odbcCmd.CommandText = "update " & TBLNAME_계좌내역임시 _
                        & " set 전표종류='" & toSqlStr(계좌내역.전표종류) & "'" & ",거래처코드='" & toSqlStr(계좌내역.거래처코드) & "'" & ",적요='" & toSqlStr(계좌내역.적요) & "'" _
                        & ",입금액=" & 계좌내역.입금액 & ",출금액=" & 계좌내역.출금액 & ",비고='" & toSqlStr(계좌내역.비고) & "'" _
                        & " where 거래일자=" & sz거래일자 & " and 자료종류='" & "0" & "'" & " and 전표번호=" & 계좌내역.전표번호 & " and 계좌번호='" & toSqlStr(계좌내역.계좌번호) & "'" _
                        & " and 폐기여부='" & "N" & "'"
                End With

            End If

            odbcCmd.ExecuteNonQuery()

            ' The ID is found by querying the same key again with '0' and 'N'. If older rows share
            ' that key, the reader's first row is the one taken.
            If bNewRecord Then
                odbcCmd.CommandText = "select ID from " & TBLNAME_계좌내역임시 & " where 거래일자=" & sz거래일자 _
                  & " and 자료종류='" & "0" & "'" & " and 전표번호=" & 계좌내역.전표번호 _
                  & " and 계좌번호='" & toSqlStr(계좌내역.계좌번호) & "'" _
                  & " and 폐기여부='N'"

                odbcRd = odbcCmd.ExecuteReader

                If odbcRd.HasRows Then
                    odbcRd.Read()
                    계좌내역.ID = CInt(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("ID")), "N"))
                End If
                odbcRd.Close()

            End If

        Catch e As Exception
            bOK = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bOK

    End Function
    ''' <summary>
    ''' Writes the staging row for a whole slip from a cls전표. The result is True straight away when
    ''' 은행금액 is 0, so slips without a bank amount leave staging untouched. Duplicate handling with
    ''' "추가" matches write계좌내역임시레코드, but no ID is read back.
    ''' </summary>
    Public Shared Function write계좌내역임시레코드_일괄처리(ByVal 전표 As cls전표, ByVal strMethod As String) As Boolean

        Dim sz거래일자 As String
        Dim bOK As Boolean
        Dim bNewRecord As Boolean
        Dim d입금액 As Double
        Dim d출금액 As Double

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        bOK = True

        Try

            ' Returning here happens before a command is borrowed, so there is nothing to release.
            If 전표.은행금액 = 0 Then Return True

            sz거래일자 = g_작업환경.str날짜구분문자 & 전표.거래일자.ToShortDateString & DatabaseManager.DATE_QT

            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            '//* 조회하여 해당 레코드에 대한
            odbcCmd.CommandText = "select * from " & TBLNAME_계좌내역임시 _
                        & " where 거래일자=" & sz거래일자 _
                        & " and 전표번호=" & 전표.전표번호 & " and 계좌번호='" & toSqlStr(전표.계좌번호) & "'"

            odbcRd = odbcCmd.ExecuteReader

            bNewRecord = True
            If odbcRd.HasRows Then
                bNewRecord = False
            End If

            odbcRd.Close()

            If strMethod = "추가" And (Not bNewRecord) Then
                MsgBox("write계좌내역임시레코드_일괄처리(): 추가할 자료가 이미 존재합니다." & vbCrLf _
                     & "거래일자=" & sz거래일자 & vbCrLf _
                     & "전표번호=" & 전표.전표번호 & vbCrLf _
                     & "계좌번호=" & 전표.계좌번호 & vbCrLf _
                     & "위 자료를 확인하여 주십시오.", vbCritical)
                bOK = False
                Exit Try
            End If

            ' The slip type decides which side gets 은행금액. For example, a 매입 slip with 은행금액 300
            ' stores 입금액 0 and 출금액 300, and a 매출 slip stores it as 입금액. Any other type writes 0 to
            ' both columns.
            Select Case 전표.전표종류
                Case cls전표종류.입금, cls전표종류.매출
                    d입금액 = 전표.은행금액
                    d출금액 = 0
                Case cls전표종류.출금, cls전표종류.매입
                    d입금액 = 0
                    d출금액 = 전표.은행금액
                Case Else
                    d입금액 = 0
                    d출금액 = 0
            End Select

            If bNewRecord Then
                With 전표
                    odbcCmd.CommandText = "insert into " & TBLNAME_계좌내역임시 & " (" & 계좌내역레코드필드 & ")" _
                  & "  values(" & sz거래일자 & ",'" & "0" & "'," & .전표번호 & ",'" & toSqlStr(.전표종류) & "'" _
                  & ",'" & toSqlStr(.거래처코드) & "','" & toSqlStr(.계좌번호) _
                  & "','" & toSqlStr(.적요) & "'," & d입금액 & "," & d출금액 _
                  & ",'" & toSqlStr(.비고) & "', 'N'" & ")"
                End With
            Else
                With 전표
                    odbcCmd.CommandText = "update " & TBLNAME_계좌내역임시 _
                        & " set 전표종류='" & toSqlStr(.전표종류) & "'" & ",거래처코드='" & toSqlStr(.거래처코드) & "'" & ",적요='" & toSqlStr(.적요) & "'" _
                        & ",입금액=" & d입금액 & ",출금액=" & d출금액 & ",비고='" & toSqlStr(.비고) & "'" _
                        & " where 거래일자=" & sz거래일자 & " and 자료종류='" & "0" & "'" & " and 전표번호=" & .전표번호 & " and 계좌번호='" & toSqlStr(.계좌번호) & "'" _
                        & " and 폐기여부='" & "N" & "'"

                End With

            End If

            odbcCmd.ExecuteNonQuery()

        Catch e As Exception
            bOK = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bOK

    End Function

    ''' <summary>
    ''' Fills the passed record from staging, using left joins to 은행계좌 and 은행 for 계좌명 and 은행명. The
    ''' record is cleared first, so stale names and amounts do not survive a miss. Invalid keys
    ''' return False with the record already cleared. When no row matches, the result is True with
    ''' the record left in its cleared state.
    ''' </summary>
    Public Function get계좌내역임시레코드(ByRef 계좌내역 As cls은행계좌내역) As Boolean

        Dim bOK As Boolean

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        bOK = True
        Try
            계좌내역.initData()
            ' 전표종류 must pass validation, although only 거래일자, 자료종류 '0', 전표번호, 계좌번호 and 폐기여부 'N'
            ' appear in the WHERE clause.
            If Not DatabaseManager.valid거래일자(계좌내역.거래일자) Then
                Return False
            End If

            If Not cls전표.valid전표번호(계좌내역.전표번호) Then
                Return False
            End If

            If Not cls전표.valid전표종류(계좌내역.전표종류) Then
                Return False
            End If

            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.CommandText = "select 내역.*, 계좌.계좌명, 은행.은행명 from " & TBLNAME_계좌내역임시 & " 내역" _
                                    & " left join " & "" & cls은행계좌.TBLNAME_은행계좌 & " 계좌 on 내역.계좌번호=계좌.계좌번호" _
                                    & " left join " & cls은행.TBLNAME_은행 & " 은행 on 계좌.은행코드=은행.은행코드" _
                                    & " where 내역.거래일자=" & DatabaseManager.DATE_QT & 계좌내역.거래일자.ToShortDateString & DatabaseManager.DATE_QT _
                                    & " and 내역.자료종류='" & "0" & "'" _
                                    & " and 내역.전표번호=" & 계좌내역.전표번호 _
                                    & " and 내역.계좌번호='" & toSqlStr(계좌내역.계좌번호) & "'" _
                                    & " and 내역.폐기여부='N'"

            odbcRd = odbcCmd.ExecuteReader

            Dim sz As String
            If odbcRd.HasRows Then
                odbcRd.Read()

                ' The date is read as text and parsed back with Date.Parse, so the driver's text
                ' must parse under the current culture. An empty value keeps the date the caller
                ' supplied.
                sz = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("거래일자")), "S")
                If sz <> "" Then 계좌내역.거래일자 = Date.Parse(sz)
                계좌내역.자료종류 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("자료종류")), "S")
                계좌내역.전표번호 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("전표번호")), "N")
                계좌내역.전표종류 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("전표종류")), "S")
                계좌내역.전표종류명 = cls전표.get전표종류명(계좌내역.전표종류)
                계좌내역.거래처코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("거래처코드")), "S")
                계좌내역.거래처명 = ""
                계좌내역.계좌번호 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("계좌번호")), "S")
                계좌내역.계좌명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("계좌명")), "S")
                계좌내역.은행명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("은행명")), "S")
                계좌내역.적요 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("적요")), "S")
                계좌내역.입금액 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("입금액")), "D")
                계좌내역.출금액 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("출금액")), "D")
                계좌내역.비고 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("비고")), "S")
                계좌내역.폐기여부 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("폐기여부")), "S")

            End If

            odbcRd.Close()

        Catch e As Exception
            bOK = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bOK

    End Function

    ''' <summary>
    ''' Reports whether any non-discarded ordinary row exists for the pair of 은행코드 and 개설번호. Errors
    ''' are rethrown carrying only the message of the original exception.
    ''' </summary>
    Public Shared Function exist계좌내역(ByVal str은행코드 As String, ByVal str개설번호 As String) As Boolean

        Dim szsql As String
        Dim bExist As Boolean = False

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Try
            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            Dim szTop As String = ""
            Dim szLimit As String = ""

            If g_작업환경.DB종류 = "MYSQL" Then
                szLimit = " limit 1"
            Else
                szTop = " top 1"
            End If

            ' SQL Server gets "SELECT  top 1 *" and MySQL gets a trailing "limit 1". The other
            ' fragment stays empty, so at most one row is fetched either way.
            szsql = "SELECT " & szTop & " * FROM " & TBLNAME_계좌내역
            szsql = szsql & " WHERE 은행코드='" & toSqlStr(str은행코드) & "'"
            szsql = szsql & " AND 개설번호='" & toSqlStr(str개설번호) & "'"
            szsql = szsql & " AND 자료종류='0'"
            szsql = szsql & " AND 폐기여부='N'" & szLimit

            odbcCmd.CommandText = szsql
            odbcRd = odbcCmd.ExecuteReader()

            If odbcRd.HasRows Then
                bExist = True
            End If
            odbcRd.Close()
        Catch e As Exception
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(e.Message)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bExist

    End Function
    ''' <summary>
    ''' Returns True when 입금액 minus 출금액, summed over '0' and '1' rows from 기초 through 현재 for the
    ''' bank code and 개설번호, is non-zero. For example, 1000 in and 1000 out give False, and 1000 in
    ''' and 400 out give True.
    ''' </summary>
    Public Shared Function exist현잔액(ByVal str은행코드 As String, ByVal str개설번호 As String) As Boolean

        Dim szsql As String
        Dim bExist As Boolean = False

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Try
            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            szsql = "SELECT SUM(입금액-출금액) AS 잔액 FROM " & TBLNAME_계좌내역
            szsql = szsql & " WHERE 은행코드='" & toSqlStr(str은행코드) & "'"
            szsql = szsql & " AND 개설번호='" & toSqlStr(str개설번호) & "'"

            szsql = szsql & " AND 거래일자 >=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초 & DatabaseManager.DATE_QT
            szsql = szsql & " AND 거래일자 <= " & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재 & DatabaseManager.DATE_QT
            szsql = szsql & " AND 자료종류 <= '" & "1" & "'"
            szsql = szsql & " AND 폐기여부='N'"

            ' With no GROUP BY, HAVING filters the single aggregate row. A zero total, or a NULL
            ' total when nothing matches, yields no rows and so False.
            szsql = szsql & " HAVING SUM(입금액-출금액) <> 0"

            odbcCmd.CommandText = szsql

            odbcRd = odbcCmd.ExecuteReader()

            If odbcRd.HasRows Then
                bExist = True
            End If

            odbcRd.Close()
        Catch e As Exception
            bExist = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(e.Message)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bExist

    End Function

    ''' <summary>
    ''' Copies every non-discarded staging row of the record's 거래일자 and 전표번호 into 계좌내역 in one INSERT
    ''' … SELECT. The DB명 prefix applies only to the target table. The target assigns new IDs and
    ''' the staging rows remain, so a second call adds the rows again.
    ''' </summary>
    Public Function copy계좌내역임시레코드(ByRef 계좌내역 As cls은행계좌내역) As Boolean

        Dim sz거래일자 As String
        Dim szTableName As String
        Dim bOK As Boolean

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        szTableName = ""
        If DB명 <> "" Then
            szTableName = DB명
            If DB소유자 <> "" Then
                szTableName = szTableName & "." & DB소유자
            End If
            szTableName = szTableName & "."
        End If

        bOK = True

        Try
            sz거래일자 = g_작업환경.str날짜구분문자 & 계좌내역.거래일자.ToShortDateString & DatabaseManager.DATE_QT

            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)


            ' The column lists are written out explicitly so that ID and the columns outside them
            ' are filled by the target table's defaults.
            odbcCmd.CommandText = "insert into " & szTableName & TBLNAME_계좌내역 _
              & "(거래일자, 자료종류, 전표번호,전표종류,거래처코드,계좌번호,적요,입금액,출금액,비고,폐기여부)" _
              & " select 거래일자, 자료종류, 전표번호,전표종류,거래처코드,계좌번호,적요,입금액,출금액,비고,폐기여부 from " & TBLNAME_계좌내역임시 _
              & " where 거래일자=" & sz거래일자 _
              & " and 전표번호=" & 계좌내역.전표번호 _
              & " and 폐기여부='" & "N" & "'"

            odbcCmd.ExecuteNonQuery()
        Catch e As Exception
            bOK = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bOK
    End Function


    ''' <summary>
    ''' Rebuilds staging for a slip from 계좌내역. It first deletes staging rows of the old 전표번호 on that
    ''' date, then copies that slip's '0' and 'N' rows into staging under 신규전표번호. When the two
    ''' numbers differ, existing staging rows under 신규전표번호 are kept alongside the copies.
    ''' </summary>
    Public Shared Function copy계좌내역레코드(ByVal 거래일자 As Date, ByVal 전표번호 As Integer, ByVal 신규전표번호 As Integer) As Boolean

        Dim sz거래일자 As String
        Dim bOK As Boolean

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        bOK = True

        Try
            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            sz거래일자 = g_작업환경.str날짜구분문자 & 거래일자.ToShortDateString & DatabaseManager.DATE_QT

            ' Because this delete runs first, a repeated call where 전표번호 equals 신규전표번호 replaces
            ' the staged rows instead of duplicating them.
            odbcCmd.CommandText = "delete from " & TBLNAME_계좌내역임시 & " where 거래일자=" & sz거래일자 _
            & " and 전표번호=" & 전표번호

            odbcCmd.ExecuteNonQuery()

            ' The select list puts 신규전표번호 as a constant in the 전표번호 position, so the copied
            ' rows carry 신규전표번호.
            odbcCmd.CommandText = "insert into " & TBLNAME_계좌내역임시 _
              & "(거래일자, 자료종류, 전표번호,전표종류,거래처코드,계좌번호,적요,입금액,출금액,비고,폐기여부)" _
              & " select 거래일자, 자료종류, " & 신규전표번호 & ",전표종류,거래처코드,계좌번호,적요,입금액,출금액,비고,폐기여부 from " & TBLNAME_계좌내역 _
              & " where 거래일자=" & sz거래일자 _
              & " and 자료종류='" & "0" & "'" _
              & " and 전표번호=" & 전표번호 _
              & " and 폐기여부='" & "N" & "'"

            odbcCmd.ExecuteNonQuery()

        Catch e As Exception
            bOK = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bOK

    End Function

    ''' <summary>
    ''' Builds a cash book for one account and period. It writes an 이월 row with the balance brought
    ''' in, then each '0' row in 거래일자 and 전표번호 order, with 일계 and 월계 rows at day and month changes,
    ''' and finally closing 일계, 월계 and 누계 rows. Summary rows use column 3 for the label, columns 4
    ''' to 6 for 입금, 출금 and 잔액, and put '0' in column 1. n건수 is set only when rows are found.
    ''' </summary>
    Public Function loadSpread예금출납장(ByRef spread예금출납장 As FarPoint.Win.Spread.FpSpread, _
                                          ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer, _
                                          ByVal 검색조건 As cls은행계좌내역검색조건, _
                                          ByRef n건수 As Integer, _
                                          Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim str잔액차대 As String
        Dim szsql As String
        Dim n이, row As Integer
        Dim bOK As Boolean
        Dim sz거래일자 As Date
        Dim d입금액 As Double
        Dim d출금액 As Double
        Dim n대상월 As Integer
        Dim n대상일 As Integer
        Dim n거래월 As Integer
        Dim n거래일 As Integer
        Dim sql내역검색조건 As String
        Dim szData As String
        Dim sz당기시작일자 As String
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim cls이월 As New cls누계금액
        Dim cls일계 As New cls누계금액
        Dim cls월계 As New cls누계금액
        Dim cls누계 As New cls누계금액

        bOK = True
        sz당기시작일자 = DatabaseManager.DATE_QT & Format(검색조건.시작일자.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        str잔액차대 = "차"

        Try

            cls이월.init()

            ' b기준일포함 is left False, so entries on 시작일자 show as detail rows rather than in 이월. When
            ' 시작일자 is the first day of its year, only that day's opening '1' rows make up 이월.
            If Not get집계잔액(검색조건.계좌번호, 검색조건.시작일자, cls이월.잔액) Then Return False

            ' 이월 is entered as a debit amount so that 누계 starts from it. For example, 이월 1,000
            ' followed by 300 in and 100 out raises 누계 차변 to 1,300 and 대변 by 100, which gives a 잔액
            ' of 1,200 if 대변 started at 0.
            cls이월.차변금액 = cls이월.잔액

            Dim sz폐기여부 As String = "N"
            ' Setting b폐기여부 shows only discarded rows, not both kinds.
            If b폐기여부 Then sz폐기여부 = "Y"
            '//* 쿼리 정리
            spread예금출납장.ActiveSheet.RowCount = 0

            row = 0
            spread예금출납장.ActiveSheet.AddRows(row, 1)
            spread예금출납장.ActiveSheet.Rows(row).ForeColor = myCOLOR.FCOLOR_이월
            spread예금출납장.ActiveSheet.SetValue(row, 0, "")
            spread예금출납장.ActiveSheet.SetValue(row, 3, "이월")
            spread예금출납장.ActiveSheet.Cells(row, 4).Text = cls작업환경.format_internal(cls이월.차변금액)
            spread예금출납장.ActiveSheet.Cells(row, 5).Text = cls작업환경.format_internal(cls이월.대변금액)
            spread예금출납장.ActiveSheet.Cells(row, 6).Text = cls작업환경.format_internal(cls이월.잔액)
            spread예금출납장.ActiveSheet.SetValue(row, 1, "0")

            row = row + 1

            '//* 이월금액을 기록한다.
            cls누계.copyFrom(cls이월)

            cls월계.init()  '//* 해당 월 계
            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            szsql = ""

            ' Year 1 is the default of an unset Date, so a blank 시작일자 or 종료일자 removes that bound.
            If 검색조건.시작일자.Year <> 1 Then
                If szsql <> "" Then szsql = szsql & " and "
                szsql = szsql & " 내역.거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
            End If

            If 검색조건.종료일자.Year <> 1 Then
                If szsql <> "" Then szsql = szsql & " and "
                szsql = szsql & " 내역.거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DatabaseManager.DATE_QT
            End If

            If szsql <> "" Then szsql = szsql & " and "

            ' The 자료종류 and 폐기여부 conditions are always added, so the WHERE clause is never empty.
            szsql = szsql & " 내역.자료종류='" & "0" & "'"

            sql내역검색조건 = ""
            If 검색조건.계좌번호 <> "" Then
                sql내역검색조건 = sql내역검색조건 & " 내역.계좌번호='" & toSqlStr(검색조건.계좌번호) & "'"
            End If

            If sql내역검색조건 <> "" Then
                If szsql <> "" Then szsql = szsql & " and "
                szsql = szsql & "(" & sql내역검색조건 & ")"
            End If

            If 검색조건.검색어 <> "" Then
                If szsql <> "" Then szsql = szsql & " and "
                ' % and _ inside 검색어 are not escaped, so they act as LIKE wildcards.
                szsql = szsql & " 내역.적요 like '%" & toSqlStr(검색조건.검색어) & "%'"
            End If


            If szsql <> "" Then szsql = szsql & " and "
            szsql = szsql & " 내역.폐기여부='" & sz폐기여부 & "'"

            If szsql <> "" Then
                szsql = " where " & szsql
            End If

            sql내역검색조건 = szsql

            szsql = "select 내역.*, 전표.계정코드, 계정.계정명"

            szsql = szsql & " from " & TBLNAME_계좌내역 & " as 내역"

            ' Each 전표 row matching on 거래일자 and 전표번호 produces its own output row, and every such
            ' row is added into the totals.
            szsql = szsql & " left join " & cls전표.TBLNAME_전표 & " 전표 on 내역.거래일자=전표.거래일자 and 내역.전표번호=전표.전표번호"
            szsql = szsql & " left join " & cls계정과목.TBLNAME_계정과목 & " 계정 on 전표.계정코드=계정.계정코드"

            '//* 검색조건 정리
            szsql = szsql & " " & sql내역검색조건

            szsql = szsql & " order by 내역.거래일자, 내역.전표번호"

            odbcCmd.CommandText = szsql

            odbcRd = odbcCmd.ExecuteReader

            If odbcRd.HasRows Then

                n건수 = 0
                Do While (odbcRd.Read)
                    n건수 = n건수 + 1

                    spread예금출납장.ActiveSheet.AddRows(row, 1)

                    sz거래일자 = Date.Parse(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("거래일자")), "S"))

                    ' The first record seeds the tracked month and day, so no 일계 or 월계 row comes
                    ' before the first detail row.
                    If n건수 <> 1 Then
                    Else '//* 월/월계 전월의 금액 구하기
                        n거래월 = sz거래일자.Month
                        n거래일 = sz거래일자.Day
                    End If

                    d입금액 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("입금액")), "D")
                    d출금액 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("출금액")), "D")

                    n대상일 = sz거래일자.Day
                    ' A day break is detected when either the day or the month differs, so the
                    ' same day number in consecutive months still closes the day.
                    If n거래일 <> n대상일 Or n거래월 <> sz거래일자.Month Then

                        ' The summary fills the row already added for this record, and a new row
                        ' is added after it for the detail. The totals shown are those accumulated
                        ' before this record.
                        spread예금출납장.ActiveSheet.Rows(row).BackColor = myCOLOR.COLOR_일계
                        spread예금출납장.ActiveSheet.SetValue(row, 0, "")
                        spread예금출납장.ActiveSheet.SetValue(row, 3, "일계")
                        spread예금출납장.ActiveSheet.Cells(row, 4).Text = cls작업환경.format_internal(cls일계.차변금액)
                        spread예금출납장.ActiveSheet.Cells(row, 5).Text = cls작업환경.format_internal(cls일계.대변금액)
                        spread예금출납장.ActiveSheet.Cells(row, 6).Text = cls작업환경.format_internal(cls일계.잔액)
                        spread예금출납장.ActiveSheet.SetValue(row, 1, "0")
                        row = row + 1

                        spread예금출납장.ActiveSheet.AddRows(row, 1)
                        n거래일 = n대상일

                        cls일계.init()
                    End If

                    n대상월 = sz거래일자.Month
                    ' This check runs after the day break. A month change therefore produces a
                    ' detail row, then 일계, then 월계, then the new detail row, and each summary sits
                    ' in its own row.
                    If n거래월 <> n대상월 Then

                        spread예금출납장.ActiveSheet.Rows(row).BackColor = myCOLOR.COLOR_월계
                        spread예금출납장.ActiveSheet.SetValue(row, 0, "")
                        spread예금출납장.ActiveSheet.SetValue(row, 3, "월계")
                        spread예금출납장.ActiveSheet.Cells(row, 4).Text = cls작업환경.format_internal(cls월계.차변금액)
                        spread예금출납장.ActiveSheet.Cells(row, 5).Text = cls작업환경.format_internal(cls월계.대변금액)
                        spread예금출납장.ActiveSheet.Cells(row, 6).Text = cls작업환경.format_internal(cls월계.잔액)
                        spread예금출납장.ActiveSheet.SetValue(row, 1, "0")
                        row = row + 1

                        spread예금출납장.ActiveSheet.AddRows(row, 1)
                        n거래월 = n대상월

                        cls월계.init()

                    End If

                    ' The amounts are added only after any break handling, so each record counts
                    ' toward the new day and month. str잔액차대 stays '차', so every 잔액 here is 차변
                    ' minus 대변.
                    cls일계.차변금액 = cls일계.차변금액 + d입금액
                    cls일계.대변금액 = cls일계.대변금액 + d출금액

                    If str잔액차대 = "차" Or str잔액차대 = "" Then
                        cls일계.잔액 = cls일계.차변금액 - cls일계.대변금액
                    Else
                        cls일계.잔액 = cls일계.대변금액 - cls일계.대변금액
                    End If

                    cls월계.차변금액 = cls월계.차변금액 + d입금액
                    cls월계.대변금액 = cls월계.대변금액 + d출금액

                    If str잔액차대 = "차" Or str잔액차대 = "" Then
                        cls월계.잔액 = cls월계.차변금액 - cls월계.대변금액
                    Else
                        cls월계.잔액 = cls월계.대변금액 - cls월계.대변금액
                    End If

                    ' 누계 began as a copy of 이월, so its 잔액 is the running account balance shown in
                    ' each detail row.
                    cls누계.차변금액 = cls누계.차변금액 + d입금액
                    cls누계.대변금액 = cls누계.대변금액 + d출금액

                    If str잔액차대 = "차" Or str잔액차대 = "" Then
                        cls누계.잔액 = cls누계.차변금액 - cls누계.대변금액
                    Else
                        cls누계.잔액 = cls누계.대변금액 - cls누계.대변금액
                    End If

                    ' strFieldsArray maps columns by position. 계정명 and 전표종류 are shown as
                    ' name=code, so 계정명 X with 계정코드 101 becomes X=101. 잔액 shows the running
                    ' balance after this record.
                    For n이 = 0 To COL_COUNT - 1
                        szData = ""
                        Select Case strFieldsArray(n이)
                            Case "계정명" '//* 계정일 경우 계정명=계정코드로 한다.
                                szData = cls공통.checknull(odbcRd("계정명"), "S") & "=" _
                                            & cls공통.checknull(odbcRd("계정코드"), "S")
                            Case "전표종류"
                                szData = cls전표.get전표종류명(cls공통.checknull(odbcRd("전표종류"), "S")) & "=" _
                                            & cls공통.checknull(odbcRd("전표종류"), "S")
                            Case "입금액", "출금액"
                                szData = cls작업환경.format_internal(cls공통.checknull(odbcRd(strFieldsArray(n이)), "D"))
                            Case "잔액"
                                szData = cls작업환경.format_internal(cls누계.잔액)
                            Case Else
                                ' Any other name is read by column name, and an unknown name makes
                                ' GetOrdinal throw, which reaches the Catch. An empty name leaves
                                ' the cell blank.
                                If strFieldsArray(n이) <> "" Then szData = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(strFieldsArray(n이))), "S")

                        End Select
                        spread예금출납장.ActiveSheet.Cells(row, n이).Text = szData
                    Next

                    row = row + 1
                Loop


                '//* 마지막 일계 출력
                spread예금출납장.ActiveSheet.AddRows(row, 1)
                ' After the loop the pending day and month totals are written out, then 누계, which
                ' equals 이월 plus every detail row.
                spread예금출납장.ActiveSheet.Rows(row).BackColor = myCOLOR.COLOR_일계
                spread예금출납장.ActiveSheet.SetValue(row, 0, "")
                spread예금출납장.ActiveSheet.SetValue(row, 3, "일계")
                spread예금출납장.ActiveSheet.Cells(row, 4).Text = cls작업환경.format_internal(cls일계.차변금액)
                spread예금출납장.ActiveSheet.Cells(row, 5).Text = cls작업환경.format_internal(cls일계.대변금액)
                spread예금출납장.ActiveSheet.Cells(row, 6).Text = cls작업환경.format_internal(cls일계.잔액)
                spread예금출납장.ActiveSheet.SetValue(row, 1, "0")
                row = row + 1

                '//* 마지막 월계 출력
                spread예금출납장.ActiveSheet.AddRows(row, 1)
                spread예금출납장.ActiveSheet.Rows(row).BackColor = myCOLOR.COLOR_월계
                spread예금출납장.ActiveSheet.SetValue(row, 0, "")
                spread예금출납장.ActiveSheet.SetValue(row, 3, "월계")
                spread예금출납장.ActiveSheet.Cells(row, 4).Text = cls작업환경.format_internal(cls월계.차변금액)
                spread예금출납장.ActiveSheet.Cells(row, 5).Text = cls작업환경.format_internal(cls월계.대변금액)
                spread예금출납장.ActiveSheet.Cells(row, 6).Text = cls작업환경.format_internal(cls월계.잔액)
                spread예금출납장.ActiveSheet.SetValue(row, 1, "0")
                row = row + 1

                '//* 마지막 누계 출력
                spread예금출납장.ActiveSheet.AddRows(row, 1)
                spread예금출납장.ActiveSheet.Rows(row).BackColor = myCOLOR.COLOR_누계
                spread예금출납장.ActiveSheet.SetValue(row, 0, "")
                spread예금출납장.ActiveSheet.SetValue(row, 3, "누계")
                spread예금출납장.ActiveSheet.Cells(row, 4).Text = cls작업환경.format_internal(cls누계.차변금액)
                spread예금출납장.ActiveSheet.Cells(row, 5).Text = cls작업환경.format_internal(cls누계.대변금액)
                spread예금출납장.ActiveSheet.Cells(row, 6).Text = cls작업환경.format_internal(cls누계.잔액)
                spread예금출납장.ActiveSheet.SetValue(row, 1, "0")
            End If

            odbcRd.Close()

        Catch e As Exception

            ' The sheet cursor is reset only on the error path, before the exception is rethrown.
            spread예금출납장.Cursor = Cursors.Default
            bOK = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bOK

    End Function

    ''' <summary>
    ''' Lists one slip's staging rows (거래일자 and 전표번호) in the sheet, one row per record across all
    ''' accounts. Only 'N' rows are shown unless b폐기여부 selects 'Y' rows. 계좌명 and 은행명 come from left
    ''' joins, so accounts without a match still appear.
    ''' </summary>
    Public Function loadSpread계좌내역임시(ByRef spread계좌내역임시 As FarPoint.Win.Spread.FpSpread, ByRef strFieldArray() As String, ByVal col_count As Integer, _
                                            ByVal 거래일자 As Date, ByVal 전표번호 As Integer, ByVal n입출구분 As Integer, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim bOK As Boolean = True
        Dim n이, n행 As Integer
        Dim szsql As String, szData, szField As String

        Dim sz폐기여부 As String = "N"
        If b폐기여부 Then sz폐기여부 = "Y"

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Try
            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            spread계좌내역임시.ActiveSheet.RowCount = 0

            szsql = "SELECT 내역.*, 계좌.계좌명, 은행.은행명 FROM " & TBLNAME_계좌내역임시 & " as 내역" _
                      & " left join " & "" & cls은행계좌.TBLNAME_은행계좌 & " 계좌 on 내역.계좌번호=계좌.계좌번호" _
                      & " left join " & cls은행.TBLNAME_은행 & " 은행 on 계좌.은행코드=은행.은행코드" _
                      & " where 내역.거래일자=" & DatabaseManager.DATE_QT & 거래일자.ToShortDateString & DatabaseManager.DATE_QT _
                      & " and 내역.전표번호=" & 전표번호 _
                      & " and 내역.폐기여부='" & sz폐기여부 & "'"

            odbcCmd.CommandText = szsql

            odbcRd = odbcCmd.ExecuteReader
            If odbcRd.HasRows Then
                n행 = 0
                Do While (odbcRd.Read)
                    ' Each row is added at the next index, so the sheet follows the reader's
                    ' order; the query gives no ORDER BY.
                    spread계좌내역임시.ActiveSheet.Rows.Add(n행, 1)

                    For n이 = 0 To col_count - 1
                        szData = ""
                        szField = strFieldArray(n이)
                        Select Case szField
                            ' Shown as 계좌번호=계좌명=은행명. A missing join leaves those parts empty
                            ' through checknull.
                            Case "계좌번호"

                                szData = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("계좌번호")), "S") _
                                            & "=" & cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("계좌명")), "S") _
                                            & "=" & cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("은행명")), "S")

                            ' "금액" shows 입금액 when n입출구분 is 1 and 출금액 for any other value.
                            Case "금액"
                                If n입출구분 = 1 Then
                                    szData = cls작업환경.format_internal(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("입금액")), "D"))
                                Else
                                    szData = cls작업환경.format_internal(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("출금액")), "D"))
                                End If

                            Case Else
                                If strFieldArray(n이) <> "" Then
                                    szData = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(strFieldArray(n이))), "S")
                                End If
                        End Select
                        spread계좌내역임시.ActiveSheet.Cells(n행, n이).Text = szData
                    Next

                    n행 = n행 + 1

                Loop

            End If
            odbcRd.Close()

        Catch e As Exception

            bOK = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bOK
    End Function
End Class
