' Keeps one row of credit terms per customer code and copies it to and from the fields of a
' cls거래처여신한도 instance. The terms are the limit amount, credit days, bank account, invoice and
' freight settings, payment day and e-mail flag. create거래처여신한도 builds the table in the syntax of
' the configured database type. read레코드 and write레코드 load and save the whole row, and
' update발주SMS발송여부 changes only the SMS flag column; all of them select by 거래처코드, so set it first.
' Three g_작업환경 patch flags decide whether 결제일자, 약정결제일 and 이메일전송여부 are read and written; a column
' left out keeps its initData value.
Imports System.Data.Odbc

Public Class cls거래처여신한도

    Public Const clsName = "거래처여신한도"
    ''' <summary>
    ''' Shared so the ledger file can join on the same table name without an instance.
    ''' </summary>
    Public Shared TBLNAME_거래처여신한도 As String = "customer_credit_limit"
    Public scrid As String
    ''' <summary>
    ''' Filled only by read레코드; no statement here writes ID, and every lookup goes by 거래처코드 instead.
    ''' </summary>
    Public ID As Long

    Public 거래처코드 As String
    Public 여신한도액 As Double
    Public 여신일수 As Int32
    Public 은행코드 As String
    Public 계좌번호 As String
    Public 예금주 As String
    Public 고객담당자 As String
    Public 계산서발행여부 As String
    Public 운반비부담자 As String
    Public 가격등급코드 As Integer
    Public 결제일자 As Integer
    Public 약정결제일 As String
    Public 이메일전송여부 As String
    ''' <summary>
    ''' Set to Date.Now by write레코드 just before it saves. The minimum date (0001-01-01) means the
    ''' value came from initData or from an empty column.
    ''' </summary>
    Public 최종수정일자 As Date
    Public 최종수정자 As String

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id

        initAll()
    End Sub
    ''' <summary>
    ''' Clears the key before the data. read레코드 calls only initData, so the 거래처코드 it searches by is
    ''' kept.
    ''' </summary>
    Public Sub initAll()
        initKey()  ' 각 객체 변수를 초기화
        initData()  ' 각 객체 변수를 초기화
    End Sub
    Public Sub initKey()  ' Record를 구성하는 field중, Key 변수를 초기화
        With Me
            .ID = 0
            .거래처코드 = ""
        End With
    End Sub
    Public Sub initData()  ' Record를 구성하는 field중, Key를 제외한 변수를 초기화
        With Me
            .여신한도액 = 0
            .여신일수 = 0
            .은행코드 = ""
            .계좌번호 = ""
            .예금주 = ""
            .고객담당자 = ""
            .계산서발행여부 = ""
            ' The object starts as code "1" from cls운반비부담자, while the column default is ''. A new
            ' row saved through write레코드 therefore stores "1".
            .운반비부담자 = cls운반비부담자.고객부담선불
            .가격등급코드 = 0
            .결제일자 = 0
            .약정결제일 = ""
            ' Same value as the column default, so a row written with the flag off reads back the
            ' same.
            .이메일전송여부 = "0"
            ' Gives the minimum DateTime, the same value read레코드 uses when the stored date is
            ' empty.
            .최종수정일자 = Date.Parse("0001-01-01")
            .최종수정자 = ""
        End With
    End Sub


    ''' <summary>
    ''' Returns False only when g_canDoQuery refuses this screen, after showing a message box. Any
    ''' exception from building or running CREATE TABLE is caught and dropped, so the result is
    ''' otherwise True whatever happened to the table.
    ''' </summary>
    Public Shared Function create거래처여신한도(ByVal scrid As String) As Boolean
        Dim ret As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strSQL As String

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            DatabaseManager.setodbcCmd(cmd, dr)

            strSQL = "CREATE TABLE " & TBLNAME_거래처여신한도 & "("
            ' MYSQL gets AUTO_INCREMENT; every other database type gets IDENTITY(1,1), the SQL
            ' Server form.
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    strSQL = strSQL & "ID      INTEGER NOT NULL AUTO_INCREMENT,"
                Case Else
                    strSQL = strSQL & "ID      INTEGER IDENTITY(1,1) NOT NULL,"
            End Select
            '군(기본키,논리적 unique) - (20031128)
            strSQL = strSQL & "거래처코드      VARCHAR(32)     NOT NULL,"
            '개별(데이타)
            strSQL = strSQL & "여신한도액      " & DatabaseManager.g_strFloat
            ' The text of g_strFloat finishes the 여신한도액 definition. This line starts a new column
            ' with no separator, so for valid SQL that text has to end with the comma.
            strSQL = strSQL & "여신일수        INTEGER         NULL DEFAULT  0,"
            strSQL = strSQL & "은행코드        CHAR(2)         NULL ,"
            strSQL = strSQL & "계좌번호        VARCHAR(50)     NULL ,"
            strSQL = strSQL & "예금주          VARCHAR(32)     NULL ,"
            strSQL = strSQL & "최종수정일자    datetime        NULL ,"
            strSQL = strSQL & "최종수정자      VARCHAR (32)    NULL ,"
            strSQL = strSQL & "고객담당자      VARCHAR(32)     NULL,"
            strSQL = strSQL & "계산서발행여부  CHAR(1)         NULL DEFAULT 'Y',"
            strSQL = strSQL & "운반비부담자    CHAR(1)         NULL DEFAULT '',"
            strSQL = strSQL & "결제일자        INTEGER         NULL DEFAULT  0,"
            strSQL = strSQL & "약정결제일      VARCHAR(32)     NULL DEFAULT  '',"
            strSQL = strSQL & "이메일전송여부  CHAR(1)         NULL DEFAULT  '0',"
            ' The class has no field for this column; it is changed only through update발주SMS발송여부.
            strSQL = strSQL & "발주SMS발송여부 CHAR(1)         NULL DEFAULT  '0',"
            '군(기본키,논리적 unique) - (20031128)
            strSQL = strSQL & "CONSTRAINT customer_credit_limit_PK PRIMARY KEY (거래처코드),"
            ' 거래처코드 is the primary key, which allows one credit row per customer. ID is only kept
            ' unique.
            strSQL = strSQL & "CONSTRAINT customer_credit_limit_U1 UNIQUE (ID)"
            strSQL = strSQL & ")" & DatabaseManager.g_strCHARSET

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
        Catch e As Exception
        End Try
        ' Runs after both a successful CREATE and a swallowed failure.
        DatabaseManager.resetodbcCmd(cmd, dr)

        Return ret
    End Function

    '거래처여신한도 객체 변수를 테이블에 Write(추가/수정)
    Public Function write레코드() As Boolean ' Add / Update Data
        Dim ret As Boolean = False
        ' Chooses between insert and update with a separate SELECT. If a row with the same 거래처코드
        ' exists, the method switches to UPDATE.
        Dim is_inserting As Boolean = True

        Dim scmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strSQL As String

        Try
            DatabaseManager.setodbcCmd(scmd, dr)

            strSQL = "SELECT 거래처코드 FROM " & TBLNAME_거래처여신한도
            strSQL = strSQL & " WHERE 거래처코드=?"

            scmd.CommandText = strSQL
            scmd.Parameters.Clear()
            scmd.Parameters.AddWithValue("거래처코드", If(Me.거래처코드, ""))
            dr = scmd.ExecuteReader()

            If dr.HasRows Then
                is_inserting = False
            End If

            dr.Close()

            ' The audit fields are set on the object before either statement is built, so the
            ' caller sees the saved values afterwards.
            Me.최종수정일자 = Date.Now
            Me.최종수정자 = g_작업환경.작업자아이디

            strSQL = ""
            ' ODBC '?' markers are matched by position, not by the names given to AddWithValue.
            ' Each parameter must be added in exactly the order its marker appears in strSQL.
            scmd.Parameters.Clear()
            If is_inserting Then
                strSQL = "INSERT INTO " & TBLNAME_거래처여신한도

                strSQL = strSQL & " (거래처코드, 여신한도액, 여신일수, " _
                                & "은행코드, 계좌번호, 예금주, 고객담당자, " _
                                & "계산서발행여부, 운반비부담자"
                ' Each patch flag is tested again in the VALUES part. Both tests must stay paired,
                ' or the column list and the value list differ in length.
                If g_작업환경.패치_거래처여신한도_결제일자 Then
                    strSQL = strSQL & ", 결제일자"
                End If

                If g_작업환경.패치_거래처여신한도_약정결제일 Then
                    strSQL = strSQL & ", 약정결제일"
                End If

                If g_작업환경.패치_거래처여신한도_이메일전송여부 Then
                    strSQL = strSQL & ", 이메일전송여부"
                End If

                strSQL = strSQL & ", 최종수정일자, 최종수정자)"

                strSQL = strSQL & " VALUES ("
                strSQL = strSQL & " ?"
                scmd.Parameters.AddWithValue("거래처코드", If(Me.거래처코드, ""))
                ' Numbers are concatenated into the SQL text rather than bound. They add no
                ' parameter and do not shift the '?' order.
                strSQL = strSQL & ", " & Me.여신한도액
                strSQL = strSQL & ", " & Me.여신일수

                strSQL = strSQL & ",?"
                scmd.Parameters.AddWithValue("은행코드", If(Me.은행코드, ""))
                strSQL = strSQL & ",?"
                scmd.Parameters.AddWithValue("계좌번호", If(Me.계좌번호, ""))
                strSQL = strSQL & ",?"
                scmd.Parameters.AddWithValue("예금주", If(Me.예금주, ""))
                strSQL = strSQL & ",?"
                scmd.Parameters.AddWithValue("고객담당자", If(Me.고객담당자, ""))
                strSQL = strSQL & ",?"
                scmd.Parameters.AddWithValue("계산서발행여부", If(Me.계산서발행여부, ""))
                strSQL = strSQL & ",?"
                scmd.Parameters.AddWithValue("운반비부담자", If(Me.운반비부담자, ""))

                If g_작업환경.패치_거래처여신한도_결제일자 Then
                    strSQL = strSQL & "," & Me.결제일자
                End If

                If g_작업환경.패치_거래처여신한도_약정결제일 Then
                    strSQL = strSQL & ",?"
                    scmd.Parameters.AddWithValue("약정결제일", If(Me.약정결제일, ""))
                End If

                If g_작업환경.패치_거래처여신한도_이메일전송여부 Then
                    strSQL = strSQL & ",?"
                    scmd.Parameters.AddWithValue("이메일전송여부", If(Me.이메일전송여부, ""))
                End If

                ' The "u" format gives yyyy-MM-dd HH:mm:ssZ. Dropping the Z leaves a plain
                ' timestamp, which is then wrapped in DATE_QT.
                strSQL = strSQL & ", " & DatabaseManager.DATE_QT & Me.최종수정일자.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                strSQL = strSQL & ",?"
                scmd.Parameters.AddWithValue("최종수정자", If(Me.최종수정자, ""))

                strSQL = strSQL & ")"
            Else
                ' The UPDATE never changes 거래처코드 or ID; only the data and audit columns are
                ' rewritten.
                strSQL = "UPDATE " & TBLNAME_거래처여신한도

                strSQL = strSQL & " SET 여신한도액=" & Me.여신한도액
                strSQL = strSQL & ", 여신일수=" & Me.여신일수
                strSQL = strSQL & ", 은행코드=?"
                scmd.Parameters.AddWithValue("은행코드", If(Me.은행코드, ""))
                strSQL = strSQL & ", 계좌번호=?"
                scmd.Parameters.AddWithValue("계좌번호", If(Me.계좌번호, ""))
                strSQL = strSQL & ", 예금주=?"
                scmd.Parameters.AddWithValue("예금주", If(Me.예금주, ""))
                strSQL = strSQL & ", 고객담당자=?"
                scmd.Parameters.AddWithValue("고객담당자", If(Me.고객담당자, ""))
                strSQL = strSQL & ", 계산서발행여부=?"
                scmd.Parameters.AddWithValue("계산서발행여부", If(Me.계산서발행여부, ""))
                strSQL = strSQL & ", 운반비부담자=?"
                scmd.Parameters.AddWithValue("운반비부담자", If(Me.운반비부담자, ""))

                If g_작업환경.패치_거래처여신한도_결제일자 Then
                    strSQL = strSQL & ", 결제일자=" & Me.결제일자
                End If

                If g_작업환경.패치_거래처여신한도_약정결제일 Then
                    strSQL = strSQL & ", 약정결제일=?"
                    scmd.Parameters.AddWithValue("약정결제일", If(Me.약정결제일, ""))
                End If

                If g_작업환경.패치_거래처여신한도_이메일전송여부 Then
                    strSQL = strSQL & ", 이메일전송여부=?"
                    scmd.Parameters.AddWithValue("이메일전송여부", If(Me.이메일전송여부, ""))
                End If
                strSQL = strSQL & ", 최종수정일자=" & DatabaseManager.DATE_QT & Me.최종수정일자.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                strSQL = strSQL & ", 최종수정자=?"
                scmd.Parameters.AddWithValue("최종수정자", If(Me.최종수정자, ""))
                ' The WHERE marker comes last in the text, so its parameter is added after all SET
                ' parameters.
                strSQL = strSQL & " WHERE 거래처코드=?"
                scmd.Parameters.AddWithValue("거래처코드", If(Me.거래처코드, ""))

            End If

            If strSQL <> "" Then
                scmd.CommandText = strSQL
                scmd.ExecuteNonQuery()
            End If
            ret = True
        Catch e As Exception
            ret = False
            DatabaseManager.resetodbcCmd(scmd, dr)
            ' Resets the command here because the reset after End Try is skipped on a throw. The
            ' new exception's message carries the original's full text and stack trace.
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(scmd, dr)
        Return ret

    End Function

    ''' <summary>
    ''' Returns True whether or not a row exists. When none exists, the data fields hold initData
    ''' defaults, while ID and 거래처코드 keep whatever they held.
    ''' </summary>
    Public Function read레코드() As Boolean
        Dim ret As Boolean = False
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strSQL As String
        Dim str최종수정일자 As String
        Try
            DatabaseManager.setodbcCmd(cmd, dr)

            ' Clearing first makes sure a missing row, or a column skipped by a patch flag, leaves
            ' no stale value from an earlier read.
            Me.initData()

            strSQL = "SELECT * FROM " & TBLNAME_거래처여신한도
            strSQL = strSQL & " WHERE 거래처코드=?"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("거래처코드", If(Me.거래처코드, ""))
            dr = cmd.ExecuteReader()

            If dr.HasRows Then

                dr.Read()
                Me.ID = cls공통.checknull(dr("ID"), "L")
                Me.거래처코드 = cls공통.checknull(dr("거래처코드"), "S")
                Me.여신한도액 = cls공통.checknull(dr("여신한도액"), "D")
                Me.여신일수 = cls공통.checknull(dr("여신일수"), "N")
                Me.은행코드 = cls공통.checknull(dr("은행코드"), "S")
                Me.계좌번호 = cls공통.checknull(dr("계좌번호"), "S")
                Me.예금주 = cls공통.checknull(dr("예금주"), "S")
                Me.고객담당자 = cls공통.checknull(dr("고객담당자"), "S")
                Me.계산서발행여부 = cls공통.checknull(dr("계산서발행여부"), "S")
                Me.운반비부담자 = cls공통.checknull(dr("운반비부담자"), "S")

                ' When a patch flag is off, its column is not read at all and the field keeps its
                ' initData default.
                If g_작업환경.패치_거래처여신한도_결제일자 Then
                    Me.결제일자 = cls공통.checknull(dr("결제일자"), "N")
                End If

                If g_작업환경.패치_거래처여신한도_약정결제일 Then
                    Me.약정결제일 = cls공통.checknull(dr("약정결제일"), "S")
                End If

                If g_작업환경.패치_거래처여신한도_이메일전송여부 Then
                    Me.이메일전송여부 = cls공통.checknull(dr("이메일전송여부"), "S")
                End If

                str최종수정일자 = cls공통.checknull(dr("최종수정일자"), "S")

                ' An empty or NULL date becomes 0001-01-01. This keeps Date.Parse from getting an
                ' empty string and matches the initData default.
                If str최종수정일자 = "" Then
                    str최종수정일자 = "0001-01-01"
                End If

                Me.최종수정일자 = Date.Parse(str최종수정일자)
                Me.최종수정자 = cls공통.checknull(dr("최종수정자"), "S")
            End If
            dr.Close()
            ret = True
        Catch e As Exception

            ret = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(cmd, dr)
        Return ret
    End Function

    ''' <summary>
    ''' Sets only the SMS order flag for the current 거래처코드. If no row exists, it inserts a minimal
    ''' row with limit 0, days 0 and the flag. The other columns then take their table defaults,
    ''' such as 'Y' for 계산서발행여부 and '0' for 이메일전송여부.
    ''' </summary>
    Public Function update발주SMS발송여부(ByVal strVal As String) As Boolean
        Dim ret As Boolean = False
        Dim is_inserting As Boolean = True

        Dim scmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strSQL As String

        Try
            DatabaseManager.setodbcCmd(scmd, dr)

            ' These audit values are stored on the object only; neither statement below writes
            ' these columns.
            Me.최종수정일자 = Date.Now
            Me.최종수정자 = g_작업환경.작업자아이디

            strSQL = "SELECT 발주SMS발송여부 FROM " & TBLNAME_거래처여신한도
            strSQL = strSQL & " WHERE 거래처코드=?"

            scmd.CommandText = strSQL
            scmd.Parameters.Clear()
            scmd.Parameters.AddWithValue("거래처코드", If(Me.거래처코드, ""))
            dr = scmd.ExecuteReader()

            If dr.HasRows Then
                is_inserting = False
            End If

            dr.Close()

            scmd.Parameters.Clear()
            If is_inserting Then
                strSQL = "INSERT INTO " & TBLNAME_거래처여신한도

                strSQL = strSQL & "(거래처코드, 여신한도액, 여신일수, 발주SMS발송여부)"

                strSQL = strSQL & " VALUES ("
                strSQL = strSQL & "?"
                scmd.Parameters.AddWithValue("거래처코드", If(Me.거래처코드, ""))
                ' The limit and the credit days are written as the literals 0 and 0, so only two
                ' '?' markers need parameters.
                strSQL = strSQL & ", " & "0, 0"
                strSQL = strSQL & ", ?"
                scmd.Parameters.AddWithValue("발주SMS발송여부", If(strVal, ""))
                strSQL = strSQL & ")"
            Else
                strSQL = "UPDATE " & TBLNAME_거래처여신한도

                strSQL = strSQL & " SET 발주SMS발송여부=?"
                scmd.Parameters.AddWithValue("발주SMS발송여부", If(strVal, ""))
                strSQL = strSQL & " WHERE 거래처코드=?"
                scmd.Parameters.AddWithValue("거래처코드", If(Me.거래처코드, ""))
            End If

            If strSQL <> "" Then
                scmd.CommandText = strSQL
                scmd.ExecuteNonQuery()
            End If

            ret = True
        Catch e As Exception
            ret = False
            DatabaseManager.resetodbcCmd(scmd, dr)
            ' Uses the same reset-then-rethrow pattern as write레코드.
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(scmd, dr)
        Return ret
    End Function
End Class
