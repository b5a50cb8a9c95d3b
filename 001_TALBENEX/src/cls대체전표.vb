''' <summary>
''' Maps one row of the 대체전표 table to public fields and moves it to and from the database over ODBC;
''' a row is identified by 거래일자, 전표번호 and 자료순서. A caller sets these three key fields and then either
''' calls read레코드 to fill the rest, or fills the data fields and calls write레코드. write레코드 picks the
''' next 자료순서 when it is 0, and otherwise chooses between INSERT and UPDATE by checking whether the
''' key exists. delete레코드 and update폐기여부 act on every line of a voucher at once, because they filter
''' only by date and number. Shared helpers create the table, fill a FarPoint spread sheet with all
''' lines of one voucher, and split the bank text that sheet shows. Each query method takes its
''' command and reader through DatabaseManager.setodbcCmd and releases them with resetodbcCmd on
''' both the success and the failure path.
''' </summary>
Public Class cls대체전표
    Public Const clsName As String = "대체전표"

    'App Item 변수 선언부
    Public scrid As String = ""
    Public strCallerID As String
    Public DB명 As String
    Public DB소유자 As String

    ''' <summary>
    ''' Value of the table's ID column, which the database assigns on insert; write레코드 never sends
    ''' it, and only read레코드 sets it.
    ''' </summary>
    Public RecordId As Long
    Public 사업장코드 As String
    ''' <summary>
    ''' 거래일자, 전표번호 and 자료순서 together form the primary key, and every lookup and update in this class
    ''' builds its WHERE clause from them.
    ''' </summary>
    Public 거래일자 As Date
    Public 전표번호 As Integer
    Public 자료순서 As Integer
    ''' <summary>
    ''' 전표종류 and 전표종류명 have no column in the table and are not used by any query in this class.
    ''' </summary>
    Public 전표종류 As String
    Public 전표종류명 As String
    Public 거래처코드 As String
    ''' <summary>
    ''' Filled only by read레코드 from the 거래처마스터 join; write레코드 does not store it.
    ''' </summary>
    Public 거래처명 As String
    Public 고객담당자 As String
    Public 계정코드 As String
    Public 계정명 As String
    Public 차대변구분 As String
    ''' <summary>
    ''' In loadSpread계정과목 the amount goes to the debit or the credit column of the grid, depending
    ''' on whether 차대변구분 is "차" or "대".
    ''' </summary>
    Public 금액 As Double
    Public 은행금액 As Double

    Public 계좌번호 As String
    Public 은행코드 As String
    Public 개설번호 As String
    Public 계좌명 As String
    Public 은행명 As String

    Public 계좌계정코드 As String
    Public 계좌계정명 As String

    Public 카드금액 As Double
    Public 카드구분 As String
    Public 카드번호 As String
    Public 카드명 As String

    Public 카드은행코드 As String
    Public 카드은행명 As String
    Public 카드개설번호 As String
    Public 카드계좌번호 As String

    ''' <summary>
    ''' No column in this table holds these two values; they are handed to cls신용카드.get수수료율 by
    ''' get카드수수료율.
    ''' </summary>
    Public 카드수수료율 As Double
    Public 카드수수료 As Double

    Public 어음금액 As Double
    Public 어음번호 As String
    Public 적요 As String
    ''' <summary>
    ''' Single-character flag; initData sets "N", which is also the column default declared in
    ''' create대체.
    ''' </summary>
    Public 폐기여부 As String
    Public 비고 As String

    ''' <summary>
    ''' These widths match the VARCHAR and CHAR sizes declared in create대체, and 데이터검사 hands them to
    ''' DatabaseManager.EStr together with each text field.
    ''' </summary>
    Public Const LEN_사업장코드 As Integer = 10
    Public Const LEN_거래처코드 As Integer = 32
    Public Const LEN_고객담당자 As Integer = 32
    Public Const LEN_계정코드 As Integer = 24
    Public Const LEN_차대변구분 As Integer = 2
    Public Const LEN_계좌번호 As Integer = 32
    Public Const LEN_은행코드 As Integer = 2
    Public Const LEN_개설번호 As Integer = 2
    Public Const LEN_카드구분 As Integer = 1
    Public Const LEN_카드번호 As Integer = 24
    Public Const LEN_어음번호 As Integer = 32
    Public Const LEN_적요 As Integer = 1024
    Public Const LEN_비고 As Integer = 255
    Public Const LEN_폐기여부 As Integer = 1

    ''' <summary>
    ''' Shared and not a constant, so every query of this class uses whatever table name it holds at
    ''' the moment of the call.
    ''' </summary>
    Public Shared TBLNAME_대체전표 As String = "대체전표"

    ''' <summary>
    ''' scr_id defaults to empty. The key starts at the minimum date and zero, and a 자료순서 of 0 makes
    ''' write레코드 look up a new line number.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        Call initAll()
    End Sub
    ''' <summary>
    ''' Resets the key first, then the data; neither step touches the database.
    ''' </summary>
    Private Sub initAll()
        Call initKey()
        Call initData()
    End Sub
    ''' <summary>
    ''' Public on its own, so a caller can reset the key while leaving the data fields as they are.
    ''' </summary>
    Public Sub initKey()
        With Me
            .거래일자 = #1/1/0001#
            .전표번호 = 0
            .자료순서 = 0
        End With
    End Sub
    ''' <summary>
    ''' Clears the data fields but not the key. read레코드 calls it just before copying a found row.
    ''' 카드은행코드, 카드개설번호, 카드계좌번호, 계좌계정명, 카드수수료율, 카드수수료, RecordId and 전표종류 are not reset here.
    ''' </summary>
    Public Sub initData()
        With Me
            .사업장코드 = ""
            .거래처코드 = ""
            .거래처명 = ""
            .고객담당자 = ""
            .계정코드 = ""
            .계정명 = ""
            .차대변구분 = ""
            .금액 = 0
            .은행금액 = 0
            .계좌번호 = ""
            .은행코드 = ""
            .개설번호 = ""
            .계좌명 = ""
            .은행명 = ""

            .계좌계정코드 = ""

            .카드금액 = 0
            .카드구분 = ""
            .카드번호 = ""
            .카드명 = ""

            .카드은행명 = ""

            .어음금액 = 0
            .어음번호 = ""
            .적요 = ""
            .비고 = ""
            .폐기여부 = "N"
        End With
    End Sub
    ''' <summary>
    ''' Shared because it runs before any row exists. The screen id is only used for
    ''' DatabaseManager.g_canDoQuery; when that check fails, the user sees a retry message and the
    ''' function returns False without building the statement.
    ''' </summary>
    Public Shared Function create대체(ByVal scrid As String) As Boolean
        Dim bReturn As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            Dim strQuery As String
            strQuery = "CREATE TABLE " & TBLNAME_대체전표
            strQuery += "("
            ' Only the ID column syntax depends on g_작업환경.DB종류: "MYSQL" gets AUTO_INCREMENT, and
            ' any other value gets an IDENTITY(1,1) column.
            If g_작업환경.DB종류 = "MYSQL" Then
                strQuery += "ID         INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery += "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            strQuery += "사업장코드     VARCHAR (10)  NULL ,"
            strQuery += "거래일자       datetime NOT NULL ,"
            strQuery += "전표번호       int NOT NULL  DEFAULT 0,"
            strQuery += "자료순서       int NOT NULL  DEFAULT 0,"

            strQuery += "거래처코드     VARCHAR (32) NULL ,"
            strQuery += "고객담당자     VARCHAR (32) NULL ,"
            strQuery += "계정코드       VARCHAR (24) NULL ,"
            strQuery += "차대변구분     CHAR (2) NULL ,"
            ' No comma is appended after the amount columns, so the separator before the next
            ' column definition has to come from the text in DatabaseManager.g_strFloat.
            strQuery += "금액           " & DatabaseManager.g_strFloat
            strQuery += "은행금액       " & DatabaseManager.g_strFloat
            strQuery += "계좌번호       VARCHAR (32) NULL,"
            strQuery += "은행코드       VARCHAR (2)  NULL,"
            strQuery += "개설번호       VARCHAR (2)  NULL,"
            strQuery += "카드금액       " & DatabaseManager.g_strFloat
            strQuery += "카드구분       char (1) NULL DEFAULT '',"
            strQuery += "카드번호       VARCHAR (24) NULL DEFAULT '',"
            strQuery += "어음금액       " & DatabaseManager.g_strFloat
            strQuery += "어음번호       VARCHAR (32) NULL ,"
            strQuery += "적요           VARCHAR (1024) NULL ,"
            strQuery += "비고           VARCHAR (255) NULL ,"
            strQuery += "폐기여부       VARCHAR (1) NULL DEFAULT 'N',"

            ' The primary key is the date, voucher number and line order. ID is only kept unique,
            ' and no method here addresses a row by ID.
            strQuery += "CONSTRAINT PK_대체전표 PRIMARY KEY (거래일자,전표번호,자료순서),"
            strQuery += "CONSTRAINT U1_대체전표 UNIQUE (ID)"

            ' DatabaseManager.g_strCHARSET is appended after the closing parenthesis as a table
            ' option.
            strQuery += ") " & DatabaseManager.g_strCHARSET
            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        ' Any exception from running the statement, such as the table already existing, is caught
        ' with no action. Once the query check passes, the result is therefore True whether or not
        ' the table was created.
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        Return bReturn
    End Function
    ''' <summary>
    ''' Each text field is replaced by what DatabaseManager.EStr returns for it and its LEN_ width;
    ''' 차대변구분 is not passed through, and the result is always True.
    ''' </summary>
    Public Function 데이터검사() As Boolean
        With Me
            .사업장코드 = DatabaseManager.EStr(.사업장코드, LEN_사업장코드)
            .거래처코드 = DatabaseManager.EStr(.거래처코드, LEN_거래처코드)
            .고객담당자 = DatabaseManager.EStr(.고객담당자, LEN_고객담당자)
            .계정코드 = DatabaseManager.EStr(.계정코드, LEN_계정코드)
            .계좌번호 = DatabaseManager.EStr(.계좌번호, LEN_계좌번호)
            .은행코드 = DatabaseManager.EStr(.은행코드, LEN_은행코드)
            .개설번호 = DatabaseManager.EStr(.개설번호, LEN_개설번호)
            .카드구분 = DatabaseManager.EStr(.카드구분, LEN_카드구분)
            .카드번호 = DatabaseManager.EStr(.카드번호, LEN_카드번호)
            .어음번호 = DatabaseManager.EStr(.어음번호, LEN_어음번호)
            .적요 = DatabaseManager.EStr(.적요, LEN_적요)
            .비고 = DatabaseManager.EStr(.비고, LEN_비고)
            .폐기여부 = DatabaseManager.EStr(.폐기여부, LEN_폐기여부)
        End With
        Return True
    End Function
    Public Function get신규자료순서() As Boolean
        Dim bReturn As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim nMaxNo As Integer = 0

        Dim odbcReader As Odbc.OdbcDataReader

        Try
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            Dim strQuery As String
            strQuery = "SELECT MAX(자료순서) AS 최대자료순서 FROM " & TBLNAME_대체전표
            strQuery += " WHERE 거래일자=" & getStrDate(거래일자, True)
            strQuery += " AND 전표번호=" & 전표번호
            odbcCmd.CommandText = strQuery

            odbcReader = odbcCmd.ExecuteReader
            ' MAX over no matching rows still returns one row holding NULL, so checknull with "N"
            ' decides the base value for an empty voucher before 1 is added.
            If odbcReader.HasRows = True Then
                odbcReader.Read()
                nMaxNo = checknull(odbcReader.Item("최대자료순서"), "N")
            End If

            odbcReader.Close()

            nMaxNo += 1
            자료순서 = nMaxNo

        Catch ex As Exception
            ' The command and reader are released before rethrowing. The new Exception carries
            ' only the text of the original error, not its type.
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            bReturn = False
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        Return bReturn

    End Function
    ''' <summary>
    ''' Runs the same query as get신규자료순서 but without the increment, and overwrites 자료순서 with the
    ''' highest existing value. That value equals the line count only when the lines are numbered 1
    ''' to n without gaps. Calling this replaces the key of any line already loaded in the object.
    ''' </summary>
    Public Function get자료개수() As Boolean
        Dim bReturn As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim nMaxNo As Integer = 0

        Dim odbcReader As Odbc.OdbcDataReader

        Try
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            Dim strQuery As String
            strQuery = "SELECT MAX(자료순서) AS 최대자료순서 FROM " & TBLNAME_대체전표
            strQuery += " WHERE 거래일자=" & getStrDate(거래일자, True)
            strQuery += " AND 전표번호=" & 전표번호
            odbcCmd.CommandText = strQuery

            odbcReader = odbcCmd.ExecuteReader
            If odbcReader.HasRows = True Then
                odbcReader.Read()
                nMaxNo = checknull(odbcReader.Item("최대자료순서"), "N")
            End If

            odbcReader.Close()

            자료순서 = nMaxNo

        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            bReturn = False
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        Return bReturn

    End Function
    ''' <summary>
    ''' Looks up one line by all three key fields. The LEFT JOINs add names from the master tables,
    ''' which stay NULL when no master row matches. When no row is found, the fields keep their
    ''' previous values and the result is still True, so the Boolean does not tell a miss from a
    ''' hit.
    ''' </summary>
    Public Function read레코드() As Boolean
        Dim bReturn As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Dim strQuery As String
        Dim strTmp As String = ""

        Try
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)
            strQuery = "SELECT A.*,B.계정명,C.거래처명,CC.고객담당자,D.계좌명,E.은행명,F.카드명,G.은행명 AS 카드은행명 FROM " & TBLNAME_대체전표 & " A"
            strQuery += " LEFT JOIN " & cls계정과목.TBLNAME_계정과목 & " B ON A.계정코드=B.계정코드"
            strQuery += " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " C ON A.거래처코드=C.거래처코드"
            strQuery += " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " CC ON A.거래처코드=CC.거래처코드"
            strQuery += " LEFT JOIN " & cls은행계좌.TBLNAME_은행계좌 & " D ON A.은행코드=D.은행코드 AND A.개설번호=D.개설번호"
            strQuery += " LEFT JOIN " & cls은행.TBLNAME_은행 & " E ON A.은행코드=E.은행코드"
            strQuery += " LEFT JOIN " & cls신용카드.TBLNAME_신용카드 & " F ON A.카드구분=F.카드구분 AND A.카드번호=F.카드번호"
            ' G is joined through F's 거래은행코드, so it stays NULL whenever the line has no matching
            ' card row, even when the line's own 은행코드 is set.
            strQuery += " LEFT JOIN " & cls은행.TBLNAME_은행 & " G ON F.거래은행코드=G.은행코드"

            strQuery += " WHERE A.거래일자=" & getStrDate(거래일자, True)
            strQuery += " AND A.전표번호=" & 전표번호
            strQuery += " AND A.자료순서=" & 자료순서
            odbcCmd.CommandText = strQuery

            odbcReader = odbcCmd.ExecuteReader
            If odbcReader.HasRows = True Then
                odbcReader.Read()
                ' Joined names other than 거래처명, such as 계정명, 계좌명 and 카드명, are selected but not
                ' copied, so after this initData call they stay empty.
                Call initData()

                ' ID goes through CInt. The amount fields further down go through CDbl and keep
                ' their fractional part.
                RecordId = CInt(checknull(odbcReader.Item("ID"), "N"))
                사업장코드 = checknull(odbcReader.Item("사업장코드"))

                ' The date is read back as text and parsed with Date.Parse under the current
                ' culture; an empty value keeps the earlier 거래일자.
                strTmp = checknull(odbcReader.Item("거래일자"))
                If strTmp <> "" Then 거래일자 = Date.Parse(strTmp)

                전표번호 = checknull(odbcReader.Item("전표번호"), "N")
                자료순서 = checknull(odbcReader.Item("자료순서"), "N")

                거래처코드 = checknull(odbcReader.Item("거래처코드"))
                거래처명 = checknull(odbcReader.Item("거래처명"))

                고객담당자 = checknull(odbcReader.Item("고객담당자"))
                계정코드 = checknull(odbcReader.Item("계정코드"))
                차대변구분 = checknull(odbcReader.Item("차대변구분"))
                금액 = CDbl(checknull(odbcReader.Item("금액"), "D"))
                은행금액 = CDbl(checknull(odbcReader.Item("은행금액"), "D"))

                계좌번호 = checknull(odbcReader.Item("계좌번호"), "S")
                은행코드 = checknull(odbcReader.Item("은행코드"), "S")
                개설번호 = checknull(odbcReader.Item("개설번호"), "S")

                카드금액 = CDbl(checknull(odbcReader.Item("카드금액"), "D"))
                카드구분 = checknull(odbcReader.Item("카드구분"), "S")
                카드번호 = checknull(odbcReader.Item("카드번호"), "S")

                어음금액 = CDbl(checknull(odbcReader.Item("어음금액"), "D"))
                어음번호 = checknull(odbcReader.Item("어음번호"), "S")
                적요 = checknull(odbcReader.Item("적요"))

                비고 = checknull(odbcReader.Item("비고"))
                폐기여부 = checknull(odbcReader.Item("폐기여부"))
            End If

            odbcReader.Close()

        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            bReturn = False
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        Return bReturn
    End Function
    ''' <summary>
    ''' Saves the line. With 자료순서 0 it first takes the next free number for the voucher and inserts.
    ''' Otherwise it checks whether the key exists, then updates that row or inserts one under the
    ''' given key. With bUseTrans, the work runs in a DatabaseManager transaction that is committed
    ''' on success and rolled back on failure.
    ''' </summary>
    Public Function write레코드(Optional bUseTrans As Boolean = False) As Boolean
        Dim bReturn As Boolean = True
        Dim bUse As Boolean = False
        Dim bNew As Boolean = True

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Try
            ' Only a transaction begun here is committed or rolled back here; with bUseTrans
            ' False, the statement runs in whatever transaction state DatabaseManager already has.
            If bUseTrans = True Then
                Call DatabaseManager.beginTrans()
                bUse = True
            End If

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)
            bNew = True

            Dim strQuery As String
            ' bNew stays True on this path, so a line without an order number is always inserted,
            ' under the number get신규자료순서 just wrote into 자료순서.
            If 자료순서 = 0 Then
                Call get신규자료순서()
            Else
                ' Only the existence of the row matters here, so a single column is selected.
                strQuery = "SELECT 전표번호 FROM " & TBLNAME_대체전표

                strQuery += " WHERE 거래일자=" & getStrDate(거래일자, True)
                strQuery += " AND 전표번호=" & 전표번호
                strQuery += " AND 자료순서=" & 자료순서
                odbcCmd.CommandText = strQuery

                odbcReader = odbcCmd.ExecuteReader
                If odbcReader.HasRows = True Then
                    bNew = False
                End If

                odbcReader.Close()
            End If

            ' ODBC binds ? markers by position. Each addTextParameter call must therefore follow
            ' its ? in the same order, and parameters left from an earlier use would shift every
            ' value.
            odbcCmd.Parameters.Clear()
            If bNew = True Then
                strQuery = "INSERT INTO " & TBLNAME_대체전표
                strQuery += "(사업장코드, 거래일자, 전표번호, 자료순서"
                strQuery += ", 거래처코드, 고객담당자, 계정코드, 차대변구분, 금액"
                strQuery += ", 은행금액, 계좌번호, 은행코드, 개설번호"
                strQuery += ", 카드금액, 카드구분, 카드번호"
                strQuery += ", 어음금액, 어음번호"
                strQuery += ", 적요, 비고"
                strQuery += ", 폐기여부)"
                strQuery += "VALUES ("

                ' Text fields go through parameters, while the date, 전표번호, 자료순서 and all amounts
                ' are written into the SQL text itself in the string form VB produces for them.
                strQuery += "?"
                addTextParameter(odbcCmd, 사업장코드)
                strQuery += "," & getStrDate(거래일자, True)
                strQuery += "," & 전표번호
                strQuery += "," & 자료순서

                strQuery += ",?"
                addTextParameter(odbcCmd, 거래처코드)
                strQuery += ",?"
                addTextParameter(odbcCmd, 고객담당자)
                strQuery += ",?"
                addTextParameter(odbcCmd, 계정코드)
                strQuery += ",?"
                addTextParameter(odbcCmd, 차대변구분)
                strQuery += "," & 금액


                strQuery += "," & 은행금액
                strQuery += ",?"
                addTextParameter(odbcCmd, 계좌번호)
                strQuery += ",?"
                addTextParameter(odbcCmd, 은행코드)
                strQuery += ",?"
                addTextParameter(odbcCmd, 개설번호)

                strQuery += "," & 카드금액
                strQuery += ",?"
                addTextParameter(odbcCmd, 카드구분)
                strQuery += ",?"
                addTextParameter(odbcCmd, 카드번호)

                strQuery += "," & 어음금액
                strQuery += ",?"
                addTextParameter(odbcCmd, 어음번호)
                strQuery += ",?"
                addTextParameter(odbcCmd, 적요)
                strQuery += ",?"
                addTextParameter(odbcCmd, 비고)
                strQuery += ",?"
                addTextParameter(odbcCmd, 폐기여부)

                strQuery += ")"
            Else
                ' UPDATE rewrites every data column but never the key or ID; the key only selects
                ' the row.
                strQuery = "UPDATE " & TBLNAME_대체전표
                strQuery += " SET "

                strQuery += " 사업장코드=?"
                addTextParameter(odbcCmd, 사업장코드)
                strQuery += ",거래처코드=?"
                addTextParameter(odbcCmd, 거래처코드)
                strQuery += ",고객담당자=?"
                addTextParameter(odbcCmd, 고객담당자)
                strQuery += ",계정코드=?"
                addTextParameter(odbcCmd, 계정코드)
                strQuery += ",차대변구분=?"
                addTextParameter(odbcCmd, 차대변구분)
                strQuery += ",금액=" & 금액

                strQuery += ",은행금액=" & 은행금액
                strQuery += ",계좌번호=?"
                addTextParameter(odbcCmd, 계좌번호)
                strQuery += ",은행코드=?"
                addTextParameter(odbcCmd, 은행코드)
                strQuery += ",개설번호=?"
                addTextParameter(odbcCmd, 개설번호)

                strQuery += ",카드금액=" & 카드금액
                strQuery += ",카드구분=?"
                addTextParameter(odbcCmd, 카드구분)
                strQuery += ",카드번호=?"
                addTextParameter(odbcCmd, 카드번호)

                strQuery += ",어음금액=" & 어음금액
                strQuery += ",어음번호=?"
                addTextParameter(odbcCmd, 어음번호)

                strQuery += ",적요=?"
                addTextParameter(odbcCmd, 적요)
                strQuery += ",비고=?"
                addTextParameter(odbcCmd, 비고)
                strQuery += ",폐기여부=?"
                addTextParameter(odbcCmd, 폐기여부)

                strQuery += " WHERE 거래일자=" & getStrDate(거래일자, True)
                strQuery += " AND 전표번호=" & 전표번호
                strQuery += " AND 자료순서=" & 자료순서
            End If
            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()

            ' bUse is cleared after the commit, so the later rollback check only acts on a
            ' transaction this call opened and did not commit.
            If bUse Then
                Call DatabaseManager.commitTrans()
                bUse = False
            End If

        Catch ex As Exception
            ' The command is released, any transaction this call began is rolled back, and the
            ' error text is rethrown as a new Exception.
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            bReturn = False
            If bUse Then
                Call DatabaseManager.rollbackTrans()
            End If
            bUse = False
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)

        If bUse Then
            Call DatabaseManager.rollbackTrans()
        End If
        bUse = False
        Return bReturn
    End Function

    ''' <summary>
    ''' Deletes every line of the voucher with this 거래일자 and 전표번호. 자료순서 is not part of the filter,
    ''' so this method cannot remove a single line.
    ''' </summary>
    Public Function delete레코드(Optional bUseTrans As Boolean = False) As Boolean
        Dim bReturn As Boolean = True
        Dim bUse As Boolean = False

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Try
            If bUseTrans = True Then
                Call DatabaseManager.beginTrans()
                bUse = True
            End If

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)
            Dim strQuery As String
            strQuery = "DELETE FROM " & TBLNAME_대체전표
            strQuery += " WHERE 거래일자=" & getStrDate(거래일자, True)
            strQuery += " AND 전표번호=" & 전표번호
            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()

            If bUse Then
                Call DatabaseManager.commitTrans()
                bUse = False
            End If

        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            bReturn = False
            If bUse Then
                Call DatabaseManager.rollbackTrans()
            End If
            bUse = False
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)

        If bUse Then
            Call DatabaseManager.rollbackTrans()
        End If
        bUse = False
        Return bReturn
    End Function
    ''' <summary>
    ''' Sets 폐기여부 to str폐기여부 on every line of the voucher, filtering by date and number only. The
    ''' object's own 폐기여부 field is left unchanged.
    ''' </summary>
    Public Function update폐기여부(ByVal str폐기여부 As String, Optional bUseTrans As Boolean = False) As Boolean
        Dim bReturn As Boolean = True
        Dim bUse As Boolean = False

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Try
            If bUseTrans = True Then
                Call DatabaseManager.beginTrans()
                bUse = True
            End If

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)
            Dim strQuery As String
            odbcCmd.Parameters.Clear()
            strQuery = "UPDATE " & TBLNAME_대체전표
            strQuery += " SET 폐기여부=?"
            addTextParameter(odbcCmd, str폐기여부)

            strQuery += " WHERE 거래일자=" & getStrDate(거래일자, True)
            strQuery += " AND 전표번호=" & 전표번호
            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()

            If bUse Then
                Call DatabaseManager.commitTrans()
                bUse = False
            End If

        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            bReturn = False
            If bUse Then
                Call DatabaseManager.rollbackTrans()
            End If
            bUse = False
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)

        If bUse Then
            Call DatabaseManager.rollbackTrans()
        End If
        bUse = False
        Return bReturn
    End Function
    ''' <summary>
    ''' A Nothing value is sent as an empty string, so this helper never stores a database NULL. The
    ''' name "?" is only a label, because the ODBC provider binds parameters by position.
    ''' </summary>
    Private Shared Sub addTextParameter(ByVal cmd As Odbc.OdbcCommand, ByVal value As String)
        cmd.Parameters.AddWithValue("?", If(value, ""))
    End Sub
    ''' <summary>
    ''' Passes this line's account fields, including 계좌계정코드 and 계좌계정명, which have no column in this
    ''' table, to cls은행계좌.get개설번호 and returns that function's Boolean.
    ''' </summary>
    Public Function get개설번호() As Boolean
        Return cls은행계좌.get개설번호(Me.계좌번호, Me.은행코드, Me.개설번호, Me.계좌계정코드, Me.계좌계정명)
    End Function
    ''' <summary>
    ''' Delegates in the same way for the card fields, passing 카드구분, 카드번호, 카드수수료율 and 카드수수료 to
    ''' cls신용카드.get수수료율.
    ''' </summary>
    Public Function get카드수수료율() As Boolean
        Return cls신용카드.get수수료율(Me.카드구분, Me.카드번호, Me.카드수수료율, Me.카드수수료)
    End Function

    ''' <summary>
    ''' Replaces the rows of sheet nSheetNo with every line of one voucher, ordered by 자료순서, one
    ''' grid row per returned row. nFieldCount comes from the upper bound of strFieldList and sets
    ''' how many columns are filled. strFieldList therefore needs an entry for each column, even
    ''' though only columns outside 0 to 6 and 11 use its names.
    ''' </summary>
    Public Shared Function loadSpread계정과목(ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal nSheetNo As Integer _
                                   , ByRef strFieldList() As String _
                                   , ByVal dt거래일자 As Date, ByVal n전표번호 As Integer) As Boolean
        Dim bReturn As Boolean = True

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim nFieldCount As Integer = UBound(strFieldList) + 1

        Try

            ' Unlike create대체, a failed check here returns False without a message and before the
            ' sheet is cleared.
            If DatabaseManager.g_canDoQuery("") <> True Then
                Return False
            End If

            spread.Sheets(nSheetNo).RowCount = 0
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            Dim strQuery As String
            strQuery = "SELECT A.*,B.계정명,C.거래처명,CC.고객담당자,D.계좌명,E.은행명,F.카드명,G.은행명 AS 카드은행명 FROM " & TBLNAME_대체전표 & " A"
            strQuery += " LEFT JOIN " & cls계정과목.TBLNAME_계정과목 & " B ON A.계정코드=B.계정코드"
            strQuery += " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " C ON A.거래처코드=C.거래처코드"
            strQuery += " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " CC ON A.거래처코드=CC.거래처코드"
            strQuery += " LEFT JOIN " & cls은행계좌.TBLNAME_은행계좌 & " D ON A.은행코드=D.은행코드 AND A.개설번호=D.개설번호"
            strQuery += " LEFT JOIN " & cls은행.TBLNAME_은행 & " E ON A.은행코드=E.은행코드"
            strQuery += " LEFT JOIN " & cls신용카드.TBLNAME_신용카드 & " F ON A.카드구분=F.카드구분 AND A.카드번호=F.카드번호"
            strQuery += " LEFT JOIN " & cls은행.TBLNAME_은행 & " G ON F.거래은행코드=G.은행코드"

            strQuery += " WHERE A.거래일자=" & getStrDate(dt거래일자, True)
            strQuery += " AND A.전표번호=" & n전표번호
            strQuery += " ORDER BY A.자료순서"

            odbcCmd.CommandText = strQuery

            Dim nRow As Integer
            Dim nCol As Integer
            Dim strTmp As String

            odbcReader = odbcCmd.ExecuteReader
            nRow = 0
            nCol = 0
            strTmp = ""
            While odbcReader.Read()
                With spread.Sheets(nSheetNo)
                    ' Rows are added one at a time as data arrives; because the sheet was emptied
                    ' first, nRow equals RowCount each time this check runs.
                    If nRow >= .RowCount Then
                        .AddRows(nRow, 1)
                    End If


                    For nCol = 0 To nFieldCount - 1
                        strTmp = ""
                        ' Cases match column indexes, not strFieldList names, so reordering
                        ' strFieldList does not move these columns. Codes are shown as name=code
                        ' text; for example, an account named 현금 with code 101 shows as 현금=101.
                        Select Case nCol
                            Case 0
                                strTmp = checknull(odbcReader.Item("계정명"), "S") & "=" & checknull(odbcReader.Item("계정코드"), "S")
                            Case 1
                                ' An empty 거래처코드 leaves the cell blank instead of showing a lone
                                ' "=".
                                If checknull(odbcReader.Item("거래처코드"), "S") <> "" Then
                                    strTmp = checknull(odbcReader.Item("거래처명"), "S") & "=" & checknull(odbcReader.Item("거래처코드"), "S")
                                End If

                            Case 4

                                ' Written as 은행명=계좌번호=계좌명, the order that get은행명, get계좌번호 and
                                ' get계좌명 read back by position.
                                If checknull(odbcReader.Item("계좌번호"), "S") <> "" Then
                                    strTmp = checknull(odbcReader.Item("은행명"), "S") & "=" & checknull(odbcReader.Item("계좌번호"), "S") & "=" & checknull(odbcReader.Item("계좌명"), "S")
                                End If

                            Case 5
                                If checknull(odbcReader.Item("카드구분"), "S") <> "" Then
                                    ' The last part is 카드은행명, the bank of the card, not the
                                    ' line's own account bank.
                                    strTmp = checknull(odbcReader.Item("카드구분"), "S") & "=" & checknull(odbcReader.Item("카드번호"), "S") & "=" & checknull(odbcReader.Item("카드명"), "S") & "=" & checknull(odbcReader.Item("카드은행명"), "S")
                                End If

                            Case 6
                                strTmp = checknull(odbcReader.Item("어음번호"), "S")

                            ' The amount goes to column 2 only for "차" and to column 3 only for
                            ' "대". For a "차" line with 1500, column 2 gets format_internal's text
                            ' for 1500 and column 3 stays empty. Any other 차대변구분 leaves both
                            ' columns blank.
                            Case 2
                                If checknull(odbcReader.Item("차대변구분"), "S") = "차" Then
                                    strTmp = format_internal(checknull(odbcReader.Item("금액"), "D"))
                                End If

                            Case 3
                                If checknull(odbcReader.Item("차대변구분"), "S") = "대" Then
                                    strTmp = format_internal(checknull(odbcReader.Item("금액"), "D"))
                                End If

                            ' Column 11 is always written empty.
                            Case 11

                            Case Else
                                ' Other columns read the result column named in strFieldList. A
                                ' name with no such column makes the reader throw, which ends the
                                ' load through the rethrow below.
                                strTmp = checknull(odbcReader.Item(strFieldList(nCol)), "S")

                        End Select
                        .Cells(nRow, nCol).Text = strTmp
                    Next

                    nRow += 1
                End With
            End While

            odbcReader.Close()

        Catch ex As Exception
            ' bReturn is set, but the exception is rethrown, so once the query check passes a
            ' caller only ever sees True or an exception.
            bReturn = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        Return bReturn

    End Function
    ''' <summary>
    ''' Returns part 0 of the 은행명=계좌번호=계좌명 text that loadSpread계정과목 writes into column 4.
    ''' </summary>
    Public Shared Function get은행명(ByVal str은행 As String) As String
        Return getSplitValue(str은행, 0)
    End Function
    ''' <summary>
    ''' Returns part 1 of the same column 4 text, the account number.
    ''' </summary>
    Public Shared Function get계좌번호(ByVal str은행 As String) As String
        Return getSplitValue(str은행, 1)
    End Function
    ''' <summary>
    ''' Returns part 2 of the same column 4 text, the account name.
    ''' </summary>
    Public Shared Function get계좌명(ByVal str은행 As String) As String
        Return getSplitValue(str은행, 2)
    End Function

End Class
