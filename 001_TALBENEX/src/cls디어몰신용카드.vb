''' <summary>
''' Holds one credit-card row in public fields and moves it to and from its database table over
''' ODBC, where a row is identified by the three key fields 상점명, 카드명 and 카드번호. A caller sets the key
''' fields, then calls read레코드, write레코드 or update만상카드정보; each of these builds a statement with
''' positional ? markers and binds the key fields last through addKeyParams, so the WHERE clause
''' must stay at the end of every statement. createDB테이블 creates the table in the MySQL or IDENTITY
''' dialect chosen by g_작업환경.DB종류. loadSpread fills a grid from a join with the bank account table,
''' using strFieldList and COL_LIST as parallel column maps. Each database method gets its command
''' from setodbcCmd and hands it back to resetodbcCmd.
''' </summary>
Public Class cls디어몰신용카드
    Public scrid As String
    Public Const clsName As String = "디어몰신용카드"
    Public Shared TBLNAME_디어몰신용카드 As String = "디어몰신용카드"


    Public ID As Integer
    Public 상점명 As String
    Public 카드명 As String
    Public 카드번호 As String
    Public 매칭여부 As String
    Public 만상_카드구분 As String
    Public 만상_카드번호 As String
    Public 만상_카드명 As String
    Public 만상_거래은행코드 As String
    Public 만상_거래개설번호 As String
    Public 만상_거래계좌번호 As String
    Public 만상_거래은행명 As String
    Public 만상_거래계좌명 As String

    ''' <summary>
    ''' Column names by grid column, indexed by COL_LIST, so both must keep the same order and 14
    ''' entries. Entry 4 is never read, because the 만상_카드 column is built from several fields in
    ''' loadSpread; the final empty entry makes the 수정여부 column load as blank text.
    ''' </summary>
    Public strFieldList As String() = {"상점명", "카드명", "카드번호", "매칭여부", "만상_계좌", "만상_카드구분", "만상_카드번호", "만상_카드명", "만상_거래은행명", "만상_거래계좌명", "만상_거래은행코드", "만상_거래개설번호", "만상_거래계좌번호", ""}
    ''' <summary>
    ''' Grid column indices used by loadSpread; COUNT equals the number of columns it loops over.
    ''' </summary>
    Enum COL_LIST
        상점명 = 0
        카드명
        카드번호
        매칭여부
        만상_카드
        만상_카드구분
        만상_카드번호
        만상_카드명
        만상_은행명
        만상_계좌명
        만상_은행코드
        만상_개설번호
        만상_계좌번호
        수정여부
        COUNT
    End Enum
    ''' <summary>
    ''' Set by loadSpread to the number of rows the query returned, and reset to 0 before the query
    ''' runs.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer

    ''' <summary>
    ''' scr_id is kept so that error messages from disErrMsg are tied to the calling screen.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initKey()
        initData()
    End Sub

    Public Sub initKey()
        With Me
            .ID = 0
            .상점명 = ""
            .카드명 = ""
            .카드번호 = ""
        End With
    End Sub

    ''' <summary>
    ''' Resets the non-key data, with 매칭여부 set to "N" to match the column default; ID is not touched
    ''' here.
    ''' </summary>
    Public Sub initData()
        With Me
            .매칭여부 = "N"
            .만상_카드구분 = ""
            .만상_카드번호 = ""
            .만상_카드명 = ""
            .만상_거래은행코드 = ""
            .만상_거래개설번호 = ""
            .만상_거래계좌번호 = ""
            .만상_거래은행명 = ""
            .만상_거래계좌명 = ""
        End With
    End Sub

    ''' <summary>
    ''' ODBC binds ? markers by position, so call order decides which marker gets which value; the
    ''' name only has to be unique, e.g. the third call on a command is named p2. A Nothing value is
    ''' bound as "", which fits the columns declared not NULL default ''.
    ''' </summary>
    Private Shared Sub addParam(ByVal cmd As Odbc.OdbcCommand, ByVal strValue As String)
        cmd.Parameters.AddWithValue("p" & cmd.Parameters.Count, If(strValue, ""))
    End Sub

    ''' <summary>
    ''' Binds the key in the same order as every WHERE clause in this class: 상점명, 카드명, 카드번호.
    ''' </summary>
    Private Sub addKeyParams(ByVal cmd As Odbc.OdbcCommand)
        addParam(cmd, 상점명)
        addParam(cmd, 카드명)
        addParam(cmd, 카드번호)
    End Sub

    ''' <summary>
    ''' Returns False only when g_canDoQuery refuses the screen; any exception raised inside the Try
    ''' is caught with no message and leaves the result True.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        createDB테이블 = True
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim DR As Odbc.OdbcDataReader = Nothing
        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            cls데이터테이블.initFirst()

            setodbcCmd(cmd, DR)

            Dim strSQL As String = "CREATE TABLE " & TBLNAME_디어몰신용카드
            strSQL = strSQL & "("

            ' MySQL numbers ID with AUTO_INCREMENT, while the other dialect uses IDENTITY(1,1).
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID         INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            strSQL = strSQL & "상점명              varchar(32) not NULL default '',"
            strSQL = strSQL & "카드명              varchar(64) not NULL default '',"
            strSQL = strSQL & "카드번호            varchar(32) not NULL default '',"
            strSQL = strSQL & "매칭여부            char(1) NULL default 'N' ,"
            strSQL = strSQL & "만상_카드구분       char(1) NULL default '',"
            strSQL = strSQL & "만상_카드번호       varchar(24) NULL default '',"
            strSQL = strSQL & "만상_카드명         varchar(50) NULL default '',"
            strSQL = strSQL & "만상_거래은행코드   char(2) NULL default '',"
            strSQL = strSQL & "만상_거래개설번호   char(2) NULL default '',"
            strSQL = strSQL & "만상_거래계좌번호   varchar(50) NULL default '',"
            strSQL = strSQL & "만상_거래은행명     varchar(50) NULL default '',"
            strSQL = strSQL & "만상_거래계좌명     varchar(255) NULL default '',"
            ' The three key columns form the primary key, and ID is only unique, which is why
            ' every statement in this class locates a row by the key and never by ID.
            strSQL = strSQL & "constraint p1_디어몰신용카드 primary key (상점명, 카드명, 카드번호),"
            strSQL = strSQL & "constraint u1_디어몰신용카드 unique (id)"
            strSQL = strSQL & ") " & g_strCHARSET
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        resetodbcCmd(cmd, DR)
    End Function

    ''' <summary>
    ''' Looks up the key first, then either inserts a new row or updates an existing one. With
    ''' str기록방법 equal to cls기록종류.추가, an existing row is an error unless b중복오류표시 is False, in which
    ''' case the call returns True and writes nothing. An insert stores only the key, with 매칭여부 'N'.
    ''' An update writes the 만상 fields but not 매칭여부.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        write레코드 = False

        Dim blnResults As Boolean
        Dim strSQL As String
        Dim bAdd As Boolean = False
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim DR As Odbc.OdbcDataReader = Nothing
        Try
            setodbcCmd(cmd, DR)
            strSQL = "SELECT * FROM " & TBLNAME_디어몰신용카드
            strSQL = strSQL & " WHERE 상점명=? and 카드명=?"
            strSQL = strSQL & " AND 카드번호=?"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            addKeyParams(cmd)
            DR = cmd.ExecuteReader()
            bAdd = True
            If DR.HasRows Then
                bAdd = False
            End If
            DR.Close()

            ' Example: key present and method 추가 with the default flag, so the exception below
            ' goes to the Catch, which shows it through disErrMsg and returns False.
            If str기록방법 = cls기록종류.추가 And bAdd = False Then
                If b중복오류표시 = True Then
                    Throw New Exception("상점명 [" & 상점명 & "], 신용카드 [카드명='" & 카드명 & "', 카드번호='" & 카드번호 & "']이" & "이미 존재하여 신용카드를 추가할 수 없습니다")
                Else
                    write레코드 = True
                    ' Exit Try skips both statements and jumps to the release after End Try.
                    Exit Try
                End If
            ElseIf bAdd = True Then
                ' The 만상 values are not written on insert; they stay at the column defaults until
                ' a later update sets them.
                strSQL = "INSERT INTO " & TBLNAME_디어몰신용카드
                strSQL = strSQL & "(상점명, 카드명, 카드번호, 매칭여부"
                strSQL = strSQL & ")"
                strSQL = strSQL & " VALUES ("
                strSQL = strSQL & " ?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",'N'"
                strSQL = strSQL & ")"
            Else
                strSQL = "UPDATE " & TBLNAME_디어몰신용카드
                strSQL = strSQL & " SET "
                strSQL = strSQL & " 만상_카드구분=?"
                strSQL = strSQL & ", 만상_카드번호=?"
                strSQL = strSQL & ", 만상_카드명=?"
                strSQL = strSQL & ", 만상_거래은행코드=?"
                strSQL = strSQL & ", 만상_거래개설번호=?"
                strSQL = strSQL & ", 만상_거래계좌번호=?"
                strSQL = strSQL & ", 만상_거래은행명=?"
                strSQL = strSQL & ", 만상_거래계좌명=?"
                strSQL = strSQL & " WHERE 상점명=? and 카드명=?"
                strSQL = strSQL & " AND 카드번호=?"
            End If

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            ' For an update, the eight SET values are bound before the key so they line up with
            ' the markers; an insert binds only the three key values.
            If bAdd = False Then
                addParam(cmd, 만상_카드구분)
                addParam(cmd, 만상_카드번호)
                addParam(cmd, 만상_카드명)
                addParam(cmd, 만상_거래은행코드)
                addParam(cmd, 만상_거래개설번호)
                addParam(cmd, 만상_거래계좌번호)
                addParam(cmd, 만상_거래은행명)
                addParam(cmd, 만상_거래계좌명)
            End If
            addKeyParams(cmd)
            cmd.ExecuteNonQuery()
            write레코드 = True
        Catch ex As Exception
            write레코드 = False
            resetodbcCmd(cmd, DR)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, DR)
    End Function

    ''' <summary>
    ''' Unlike write레코드, this also writes 매칭여부 and does not check first whether the row exists. A
    ''' key with no matching row changes nothing and still returns True.
    ''' </summary>
    Public Function update만상카드정보() As Boolean
        update만상카드정보 = False
        Dim blnResults As Boolean
        Dim strSQL As String
        Dim bAdd As Boolean = False
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim DR As Odbc.OdbcDataReader = Nothing
        Try
            setodbcCmd(cmd, DR)
            strSQL = "UPDATE " & TBLNAME_디어몰신용카드
            strSQL = strSQL & " SET "
            strSQL = strSQL & "  매칭여부=?"
            strSQL = strSQL & ", 만상_카드구분=?"
            strSQL = strSQL & ", 만상_카드번호=?"
            strSQL = strSQL & ", 만상_카드명=?"
            strSQL = strSQL & ", 만상_거래은행코드=?"
            strSQL = strSQL & ", 만상_거래개설번호=?"
            strSQL = strSQL & ", 만상_거래계좌번호=?"
            strSQL = strSQL & ", 만상_거래은행명=?"
            strSQL = strSQL & ", 만상_거래계좌명=?"
            strSQL = strSQL & " WHERE 상점명=? and 카드명=?"
            strSQL = strSQL & " AND 카드번호=?"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            addParam(cmd, 매칭여부)
            addParam(cmd, 만상_카드구분)
            addParam(cmd, 만상_카드번호)
            addParam(cmd, 만상_카드명)
            addParam(cmd, 만상_거래은행코드)
            addParam(cmd, 만상_거래개설번호)
            addParam(cmd, 만상_거래계좌번호)
            addParam(cmd, 만상_거래은행명)
            addParam(cmd, 만상_거래계좌명)
            addKeyParams(cmd)
            cmd.ExecuteNonQuery()
            update만상카드정보 = True
        Catch ex As Exception
            resetodbcCmd(cmd, DR)
            update만상카드정보 = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, DR)
    End Function

    ''' <summary>
    ''' Clears the data fields first, so the 만상 fields and 매칭여부 come back as defaults when no row
    ''' matches. The result is True whether or not a row was found; after a miss, ID keeps whatever
    ''' value it had before.
    ''' </summary>
    Public Function read레코드() As Boolean
        read레코드 = False
        Dim blnResults As Boolean
        Dim strSQL As String
        Dim bAdd As Boolean = False
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim DR As Odbc.OdbcDataReader = Nothing
        Try
            initData()
            setodbcCmd(cmd, DR)
            strSQL = "SELECT * FROM " & TBLNAME_디어몰신용카드
            strSQL = strSQL & " WHERE 상점명=? and 카드명=?"
            strSQL = strSQL & " AND 카드번호=?"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            addKeyParams(cmd)
            DR = cmd.ExecuteReader()
            If DR.HasRows Then
                DR.Read()
                ID = CLng(cls공통.checknull(DR("id"), "L"))
                매칭여부 = cls공통.checknull(DR("매칭여부"), "S")

                만상_카드구분 = cls공통.checknull(DR("만상_카드구분"), "S")
                만상_카드번호 = cls공통.checknull(DR("만상_카드번호"), "S")
                만상_카드명 = cls공통.checknull(DR("만상_카드명"), "S")
                만상_거래은행코드 = cls공통.checknull(DR("만상_거래은행코드"), "S")
                만상_거래개설번호 = cls공통.checknull(DR("만상_거래개설번호"), "S")
                만상_거래계좌번호 = cls공통.checknull(DR("만상_거래계좌번호"), "S")
                만상_거래은행명 = cls공통.checknull(DR("만상_거래은행명"), "S")
                만상_거래계좌명 = cls공통.checknull(DR("만상_거래계좌명"), "S")
            End If
            DR.Close()

            read레코드 = True
        Catch ex As Exception
            resetodbcCmd(cmd, DR)
            read레코드 = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, DR)
    End Function

    ''' <summary>
    ''' Reloads the whole table into the active sheet, sorted by card name and then card number, and
    ''' returns False after showing an error if anything fails.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        loadSpread = False
        Dim da As New System.Data.Odbc.OdbcDataAdapter
        loadSpread = False
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim DR As Odbc.OdbcDataReader = Nothing
        Try
            Dim DT As New System.Data.DataTable
            Dim DRow As DataRow
            Dim strSQL As String
            Dim i As Integer
            Dim row As Integer
            Dim n자료수 As Integer
            Dim strValue As String

            setodbcCmd(cmd, DR)
            With spread
                검색결과_n자료개수 = 0

                .ActiveSheet.RowCount = 0

                ' The LEFT JOIN keeps cards with no bank-account row whose 은행명 equals the card's
                ' 카드명; the account's matching flag is read as 계좌_매칭여부.
                strSQL = "SELECT A.*, B.매칭여부 AS 계좌_매칭여부 FROM " & TBLNAME_디어몰신용카드 & " A"
                strSQL = strSQL & " LEFT JOIN " & cls디어몰은행계좌.TBLNAME_디어몰은행계좌 & " B ON A.카드명=B.은행명"
                strSQL = strSQL & " ORDER BY A.카드명, A.카드번호"
                cmd.CommandText = strSQL

                da.SelectCommand = cmd
                DT.Clear()
                da.Fill(DT)
                n자료수 = DT.Rows.Count
                검색결과_n자료개수 = n자료수

                With .ActiveSheet

                    ' The row count is set from the result up front, and row advances together
                    ' with i, so each record writes into a row that already exists.
                    .RowCount = n자료수
                    row = 0

                    For i = 0 To n자료수 - 1
                        DRow = DT.Rows(i)

                        If row >= .RowCount Then
                            .AddRows(row, 1)
                        End If
                        ' A card whose joined account is matched is locked and grayed so it cannot
                        ' be edited.
                        If cls공통.checknull(DRow("계좌_매칭여부"), "S").ToUpper = "Y" Then
                            .Rows(row).Locked = True
                            .Rows(row).BackColor = Color.LightGray
                        End If
                        Dim col As Integer
                        For col = 0 To COL_LIST.COUNT - 1
                            strValue = ""
                            Select Case col
                                ' This cell is written as a "True" or "False" formula. It is
                                ' "True" when the card's own flag is Y, or when the flag is not Y
                                ' but the joined account's flag is Y; e.g. card 'N' with account
                                ' 'Y' gives "True".
                                Case COL_LIST.매칭여부
                                    strValue = Trim(cls공통.checknull(DRow(strFieldList(col)), "S"))
                                    If strValue.ToUpper = "Y" Then
                                        strValue = "True"
                                    Else
                                        strValue = "False"
                                        If cls공통.checknull(DRow("계좌_매칭여부"), "S").ToUpper = "Y" Then
                                            strValue = "True"
                                        End If
                                    End If
                                    .Cells(row, col).Formula = strValue
                                Case COL_LIST.만상_카드
                                    strValue = ""
                                    ' Filled only when both 만상_카드구분 and 만상_카드번호 are non-blank, as
                                    ' the trimmed 구분, 번호, 명 and 거래은행명 joined by "="; e.g. 1, 1234,
                                    ' A, B gives "1=1234=A=B". If either of the first two is
                                    ' blank, the cell is empty.
                                    If Trim(cls공통.checknull(DRow("만상_카드구분"), "S")) <> "" And Trim(cls공통.checknull(DRow("만상_카드번호"), "S")) <> "" Then
                                        strValue = Trim(cls공통.checknull(DRow("만상_카드구분"), "S")) & "=" & Trim(cls공통.checknull(DRow("만상_카드번호"), "S")) & "=" & Trim(cls공통.checknull(DRow("만상_카드명"), "S")) & "=" & Trim(cls공통.checknull(DRow("만상_거래은행명"), "S"))
                                    End If
                                    .Cells(row, col).Text = strValue
                                Case Else
                                    ' An empty entry in strFieldList (the 수정여부 column) is not
                                    ' looked up in the row, so the cell gets "".
                                    If strFieldList(col) <> "" Then
                                        strValue = cls공통.checknull(DRow(strFieldList(col)), "S")
                                    End If
                                    .Cells(row, col).Text = strValue
                            End Select
                        Next
                        row = row + 1
                    Next
                End With

                DT.Clear()
            End With
            loadSpread = True
        Catch ex As Exception
            resetodbcCmd(cmd, DR)
            loadSpread = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, DR)
    End Function

End Class
