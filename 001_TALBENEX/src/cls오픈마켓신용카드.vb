' Holds one row of the 오픈마켓신용카드 table in public fields, keyed by 카드명 and 카드번호, and moves that row
' to and from the database over ODBC. loadSpread lists all rows into a FarPoint sheet. Callers set
' the two key fields first, because read레코드, write레코드, update만상카드정보 and the table's primary key
' all select by that pair, while delete레코드_매칭제외 selects by 카드번호 alone. The methods get a command
' from setodbcCmd and return it through resetodbcCmd. write레코드 and delete레코드_매칭제외 rethrow
' failures; the others report them through Common.disErrMsg and return False.
Imports System.Data.Odbc
Imports FarPoint.Win.Spread
Imports System.Math

Public Class cls오픈마켓신용카드
    ''' <summary>
    ''' Used only as the screen id passed to Common.disErrMsg.
    ''' </summary>
    Public scrid As String

    Public Const clsName = "오픈마켓신용카드"

    '//Field 변수
    Public ID As Integer
    ''' <summary>
    ''' 카드명 and 카드번호 together form the primary key and are the WHERE pair for reads and writes.
    ''' initData leaves them untouched, so a reload keeps the key.
    ''' </summary>
    Public 카드명 As String
    Public 카드번호 As String
    ''' <summary>
    ''' initData resets this to "N", which matches the column default. loadSpread treats only "Y",
    ''' in any case, as matched.
    ''' </summary>
    Public 매칭여부 As String
    ''' <summary>
    ''' The 만상_ fields describe the linked card and its account. write레코드 stores them only for a row
    ''' that already exists, and update만상카드정보 writes them together with 매칭여부.
    ''' </summary>
    Public 만상_카드구분 As String
    Public 만상_카드번호 As String
    Public 만상_카드명 As String
    Public 만상_거래은행코드 As String
    Public 만상_거래개설번호 As String
    Public 만상_거래계좌번호 As String

    Public 만상_거래은행명 As String
    Public 만상_거래계좌명 As String
    ''' <summary>
    ''' Database column names indexed by COL_LIST, so their order must follow the enum. Index 3 is
    ''' never read as a column because loadSpread builds the 만상_카드 cell itself. The final empty
    ''' entry leaves the 수정여부 column blank.
    ''' </summary>
    Public strFieldList() As String = {"카드명", "카드번호", "매칭여부", "만상_계좌", "만상_카드구분", "만상_카드번호", "만상_카드명", "만상_거래은행명", "만상_거래계좌명", "만상_거래은행코드", "만상_거래개설번호", "만상_거래계좌번호", ""}

    ''' <summary>
    ''' Number of rows from the last loadSpread. It is reset to 0 before the query.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer

    ''' <summary>
    ''' Sheet column order used by loadSpread. COUNT is not a column but the column total (13), and
    ''' it bounds the fill loop.
    ''' </summary>
    Public Enum COL_LIST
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

    Public Shared TBLNAME_오픈마켓신용카드 As String = "오픈마켓신용카드"

    ''' <summary>
    ''' Resets both key and data fields, so a new object starts as an empty, unmatched row.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id

        initKey()
        initData()
    End Sub
    ''' <summary>
    ''' Resets only the identity part: ID and the key pair.
    ''' </summary>
    Public Sub initKey()
        ID = 0

        카드명 = ""
        카드번호 = ""
    End Sub
    ''' <summary>
    ''' Sets the data fields to the new-row state. read레코드 calls this before each lookup, so stale
    ''' values from an earlier record cannot survive a miss.
    ''' </summary>
    Public Sub initData()
        매칭여부 = "N"
        만상_카드구분 = ""
        만상_카드번호 = ""
        만상_카드명 = ""
        만상_거래은행코드 = ""
        만상_거래개설번호 = ""
        만상_거래계좌번호 = ""
        만상_거래은행명 = ""
        만상_거래계좌명 = ""
    End Sub

    Private Shared Sub addParam(ByVal cmd As OdbcCommand, ByVal value As String)
        ' Nothing becomes "", so no parameter is bound as null. Names run @p0, @p1 and so on, but
        ' ODBC binds "?" markers by position. The addParam calls must therefore follow the marker
        ' order in the SQL, and the collection must be cleared before each new statement.
        cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, If(value, ""))
    End Sub

    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        ' Returns False only when g_canDoQuery refuses, after showing a message box. Any exception
        ' from building or running the statement, such as the table already existing, is caught
        ' and the result stays True.
        createDB테이블 = True

        Dim tmpcmd As OdbcCommand = Nothing : Dim tmpReader As OdbcDataReader = Nothing

        Try
            If g_canDoQuery(scrid) = False Then MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation) : Return False

            cls데이터테이블.initFirst()
            setodbcCmd(tmpcmd, tmpReader)

            Dim strSQL As String

            strSQL = "CREATE TABLE " & TBLNAME_오픈마켓신용카드
            strSQL = strSQL & "("
            ' ID auto-numbering syntax depends on the database: AUTO_INCREMENT for MySQL and
            ' IDENTITY(1,1) otherwise. The rest of the statement is shared.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            strSQL = strSQL & "카드명     varchar(64) not NULL default '',"

            strSQL = strSQL & "카드번호   varchar(32) not NULL default '',"

            strSQL = strSQL & "매칭여부   char(1) NULL default 'N' ,"

            strSQL = strSQL & "만상_카드구분  char(1) NULL default '',"
            strSQL = strSQL & "만상_카드번호  varchar(24) NULL default '',"
            strSQL = strSQL & "만상_카드명    varchar(50) NULL default '',"
            strSQL = strSQL & "만상_거래은행코드   char(2) NULL default '',"
            strSQL = strSQL & "만상_거래개설번호   char(2) NULL default '',"
            strSQL = strSQL & "만상_거래계좌번호   varchar(50) NULL default '',"
            strSQL = strSQL & "만상_거래은행명   varchar(50) NULL default '',"
            strSQL = strSQL & "만상_거래계좌명   varchar(255) NULL default '',"

            strSQL = strSQL & "constraint p1_오픈마켓신용카드 primary key (카드명, 카드번호),"
            strSQL = strSQL & "constraint u1_오픈마켓신용카드 unique (id)"

            ' g_strCHARSET is appended after the closing parenthesis, so it applies as a table
            ' option.
            strSQL = strSQL & ") " & g_strCHARSET
            tmpcmd.CommandText = strSQL
            tmpcmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        resetodbcCmd(tmpcmd, tmpReader)
    End Function

    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        ' Looks up the key first. If the row is absent, it inserts only the key with 매칭여부 'N'. If
        ' the row is present, it updates the 만상_ columns but leaves 매칭여부 as stored. Failures
        ' surface as a new Exception carrying the original exception's text.
        write레코드 = False

        Dim bOK As Boolean = False

        Dim tmpcmd As OdbcCommand = Nothing : Dim tmpReader As OdbcDataReader = Nothing

        Try
            setodbcCmd(tmpcmd, tmpReader)

            Dim strSQL As String

            Dim bExist As Boolean = False

            strSQL = "SELECT * FROM " & TBLNAME_오픈마켓신용카드
            strSQL = strSQL & " WHERE 카드명=?"
            strSQL = strSQL & " AND 카드번호=?"

            tmpcmd.Parameters.Clear()
            addParam(tmpcmd, 카드명)
            addParam(tmpcmd, 카드번호)
            ' bExist starts True here and the next line sets it False when a row is found, so
            ' below True means the key is absent and an INSERT follows.
            tmpcmd.CommandText = strSQL : tmpReader = tmpcmd.ExecuteReader : bExist = True

            If tmpReader.HasRows Then bExist = False
            tmpReader.Close()
            tmpcmd.Parameters.Clear()

            ' With 추가 and an existing key, b중복오류표시 decides the outcome. True throws; False leaves
            ' through Exit Try with True and nothing written. Any other 기록방법 on an existing key
            ' falls through to the UPDATE.
            If str기록방법 = DatabaseManager.cls기록종류.추가 And bExist = False Then
                If b중복오류표시 Then
                    Throw New System.Exception("신용카드 [카드명='" & 카드명 & "', 카드번호='" & 카드번호 & "']이" & "이미 존재하여 신용카드를 추가할 수 없습니다")
                Else
                    write레코드 = True : Exit Try
                End If
            End If

            If bExist Then
                ' New rows carry only the key. 만상_ values set on this object are not stored until
                ' a later write레코드 or update만상카드정보 call finds the row.
                strSQL = "INSERT INTO " & TBLNAME_오픈마켓신용카드
                strSQL = strSQL & "(카드명, 카드번호, 매칭여부"
                strSQL = strSQL & ")"
                strSQL = strSQL & " VALUES ("
                strSQL = strSQL & "?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",'N'"
                strSQL = strSQL & ")"

                addParam(tmpcmd, 카드명)
                addParam(tmpcmd, 카드번호)
            Else
                ' Within this class, only update만상카드정보 changes 매칭여부 after insertion.
                strSQL = "UPDATE " & TBLNAME_오픈마켓신용카드
                strSQL = strSQL & " SET "

                strSQL = strSQL & " 만상_카드구분=?"
                strSQL = strSQL & ", 만상_카드번호=?"
                strSQL = strSQL & ", 만상_카드명=?"
                strSQL = strSQL & ", 만상_거래은행코드=?"
                strSQL = strSQL & ", 만상_거래개설번호=?"
                strSQL = strSQL & ", 만상_거래계좌번호=?"
                strSQL = strSQL & ", 만상_거래은행명=?"
                strSQL = strSQL & ", 만상_거래계좌명=?"
                strSQL = strSQL & " WHERE 카드명=?"
                strSQL = strSQL & " AND 카드번호=?"

                addParam(tmpcmd, 만상_카드구분)
                addParam(tmpcmd, 만상_카드번호)
                addParam(tmpcmd, 만상_카드명)
                addParam(tmpcmd, 만상_거래은행코드)
                addParam(tmpcmd, 만상_거래개설번호)
                addParam(tmpcmd, 만상_거래계좌번호)
                addParam(tmpcmd, 만상_거래은행명)
                addParam(tmpcmd, 만상_거래계좌명)
                ' Key values are bound last to match the WHERE markers at the end of the
                ' statement.
                addParam(tmpcmd, 카드명)
                addParam(tmpcmd, 카드번호)
            End If

            tmpcmd.CommandText = strSQL : tmpcmd.ExecuteNonQuery() : bOK = True
            tmpcmd.Parameters.Clear()

            write레코드 = True
        Catch ex As Exception
            write레코드 = False

            resetodbcCmd(tmpcmd, tmpReader) : Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(tmpcmd, tmpReader)
    End Function

    Public Function update만상카드정보() As Boolean
        ' Writes 매칭여부 and all eight 만상_ columns for this key. A key with no row updates nothing
        ' yet still returns True, since the affected-row count is not checked. Exceptions are
        ' shown with disErrMsg and give False.
        update만상카드정보 = False

        Dim bOK As Boolean = False

        Dim tmpcmd As OdbcCommand = Nothing : Dim tmpReader As OdbcDataReader = Nothing

        Try
            setodbcCmd(tmpcmd, tmpReader)

            Dim strSQL As String

            strSQL = "UPDATE " & TBLNAME_오픈마켓신용카드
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
            strSQL = strSQL & " WHERE 카드명=?"
            strSQL = strSQL & " AND 카드번호=?"

            tmpcmd.Parameters.Clear()
            addParam(tmpcmd, 매칭여부)
            addParam(tmpcmd, 만상_카드구분)
            addParam(tmpcmd, 만상_카드번호)
            addParam(tmpcmd, 만상_카드명)
            addParam(tmpcmd, 만상_거래은행코드)
            addParam(tmpcmd, 만상_거래개설번호)
            addParam(tmpcmd, 만상_거래계좌번호)
            addParam(tmpcmd, 만상_거래은행명)
            addParam(tmpcmd, 만상_거래계좌명)
            addParam(tmpcmd, 카드명)
            addParam(tmpcmd, 카드번호)

            tmpcmd.CommandText = strSQL : tmpcmd.ExecuteNonQuery() : bOK = True
            tmpcmd.Parameters.Clear()

        Catch ex As Exception
            resetodbcCmd(tmpcmd, tmpReader)

            bOK = False : Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(tmpcmd, tmpReader)

        Return bOK
    End Function

    Public Function read레코드() As Boolean
        ' Clears the data fields and ID first. An unmatched key therefore leaves 매칭여부 "N", empty
        ' 만상_ fields and ID 0, while the function still returns True, so ID 0 is how a caller sees
        ' a miss. Only the first row is read, which is the single row the primary key allows.
        read레코드 = False

        Dim bOK As Boolean = False

        Dim tmpcmd As OdbcCommand = Nothing : Dim tmpReader As OdbcDataReader = Nothing

        Try
            Me.initData()
            Me.ID = 0

            setodbcCmd(tmpcmd, tmpReader)

            Dim strSQL As String
            strSQL = "SELECT * FROM " & TBLNAME_오픈마켓신용카드
            ' The lookup uses 카드명 and 카드번호, and 카드명 is not overwritten.
            strSQL = strSQL & " WHERE 카드명=?"
            strSQL = strSQL & " AND 카드번호=?"

            tmpcmd.Parameters.Clear()
            addParam(tmpcmd, 카드명)
            addParam(tmpcmd, 카드번호)
            tmpcmd.CommandText = strSQL : tmpReader = tmpcmd.ExecuteReader()
            If tmpReader.HasRows Then
                tmpReader.Read()

                Me.ID = CLng(cls공통.checknull(tmpReader("id"), "L"))

                Me.매칭여부 = cls공통.checknull(tmpReader("매칭여부"), "S")

                Me.만상_카드구분 = cls공통.checknull(tmpReader("만상_카드구분"), "S")

                Me.만상_카드번호 = cls공통.checknull(tmpReader("만상_카드번호"), "S")

                Me.만상_카드명 = cls공통.checknull(tmpReader("만상_카드명"), "S")

                Me.만상_거래은행코드 = cls공통.checknull(tmpReader("만상_거래은행코드"), "S")

                Me.만상_거래개설번호 = cls공통.checknull(tmpReader("만상_거래개설번호"), "S")

                Me.만상_거래계좌번호 = cls공통.checknull(tmpReader("만상_거래계좌번호"), "S")

                '//ㄴ거래은행명
                Me.만상_거래은행명 = cls공통.checknull(tmpReader("만상_거래은행명"), "S")

                '//ㄴ거래계좌명
                Me.만상_거래계좌명 = cls공통.checknull(tmpReader("만상_거래계좌명"), "S")
            End If
            tmpReader.Close()
            tmpcmd.Parameters.Clear()

            bOK = True
        Catch ex As Exception
            resetodbcCmd(tmpcmd, tmpReader)

            bOK = False : Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(tmpcmd, tmpReader)

        Return bOK
    End Function

    '//신용카드 하나를 삭제한다.
    Public Function delete레코드_매칭제외() As Boolean
        ' Deletes by 카드번호 alone, so every row with that number and 매칭여부 'N' is removed, whatever
        ' its 카드명. Rows marked 'Y' are kept, as are rows with a NULL 매칭여부, since that comparison
        ' is not true for NULL. Failures are rethrown with the original text.
        delete레코드_매칭제외 = False

        Dim bOK As Boolean = False

        Dim tmpcmd As OdbcCommand = Nothing : Dim tmpReader As OdbcDataReader = Nothing

        Try
            setodbcCmd(tmpcmd, tmpReader)

            Dim strSQL As String

            strSQL = "DELETE FROM " & TBLNAME_오픈마켓신용카드
            strSQL = strSQL & " WHERE 카드번호=?"
            strSQL = strSQL & " AND 매칭여부='N'"

            tmpcmd.Parameters.Clear()
            addParam(tmpcmd, 카드번호)
            tmpcmd.CommandText = strSQL : tmpcmd.ExecuteNonQuery()
            tmpcmd.Parameters.Clear()

            delete레코드_매칭제외 = True
        Catch ex As Exception
            delete레코드_매칭제외 = False

            resetodbcCmd(tmpcmd, tmpReader) : Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(tmpcmd, tmpReader)
    End Function

    Public Function loadSpread(ByRef spread As FpSpread) As Boolean
        ' Empties the sheet and reads every card sorted by 카드명 then 카드번호, with 카드명 left-joined to
        ' the bank account table's 은행명. It then writes one sheet row per result row. A card whose
        ' name matches several account rows appears once per match. A card with no match gets a
        ' null 계좌_매칭여부.
        loadSpread = False

        Dim adapter As New OdbcDataAdapter
        Dim bOK As Boolean = False

        Dim tmpcmd As OdbcCommand = Nothing : Dim tmpReader As OdbcDataReader = Nothing

        Try
            setodbcCmd(tmpcmd, tmpReader)

            검색결과_n자료개수 = 0

            With spread
                .ActiveSheet.RowCount = 0

                Dim strSQL As String

                strSQL = "SELECT A.*, B.매칭여부 AS 계좌_매칭여부 FROM " & TBLNAME_오픈마켓신용카드 & " A"

                strSQL = strSQL & " LEFT JOIN " & cls오픈마켓은행계좌.TBLNAME_오픈마켓은행계좌 & " B"
                strSQL = strSQL & "    ON A.카드명=B.은행명"

                strSQL = strSQL & " ORDER BY A.카드명, A.카드번호"

                Dim md1 As New DataTable, mr1 As DataRow
                Dim row_max As Integer = 0

                tmpcmd.CommandText = strSQL : adapter.SelectCommand = tmpcmd
                md1.Clear()
                adapter.Fill(md1)

                row_max = md1.Rows.Count : 검색결과_n자료개수 = row_max

                Dim return_string As String
                Dim i, j As Integer

                With .ActiveSheet
                    .RowCount = row_max : Dim idxRow As Integer = 0

                    For i = 0 To row_max - 1

                        mr1 = md1.Rows(i)

                        If idxRow >= .RowCount Then .AddRows(idxRow, 1)

                        ' A row whose joined account is matched ("Y") is locked and painted light
                        ' gray.
                        If cls공통.checknull(mr1("계좌_매칭여부"), "S").ToUpper = "Y" Then
                            .Rows(idxRow).Locked = True : .Rows(idxRow).BackColor = Color.LightGray
                        End If

                        For j = 0 To COL_LIST.COUNT - 1
                            return_string = ""
                            Select Case j
                                ' The cell shows True when the card's own 매칭여부 is "Y", or
                                ' otherwise when its account's is. For example, card "N" with
                                ' account "Y" shows True, and card "N" with no joined account
                                ' shows False.
                                Case COL_LIST.매칭여부
                                    return_string = Trim(cls공통.checknull(mr1(strFieldList(j)), "S"))
                                    If return_string.ToUpper = "Y" Then
                                        return_string = "True"
                                    Else
                                        return_string = "False"
                                        '//상위 계좌가 매칭제외인 경우
                                        If cls공통.checknull(mr1("계좌_매칭여부"), "S").ToUpper = "Y" Then
                                            return_string = "True"
                                        End If
                                    End If
                                    .Cells(idxRow, j).Formula = return_string
                                ' Joins trimmed 구분, 번호, 명 and 은행명 with "=", but only when 구분 and
                                ' 번호 are both non-blank. For example, 구분 "A", 번호 "123", 명 "B" and
                                ' a blank bank name give "A=123=B=", while a blank 번호 leaves the
                                ' cell empty.
                                Case COL_LIST.만상_카드
                                    return_string = ""
                                    If Trim(cls공통.checknull(mr1("만상_카드구분"), "S")) <> "" And Trim(cls공통.checknull(mr1("만상_카드번호"), "S")) <> "" Then
                                        return_string = Trim(cls공통.checknull(mr1("만상_카드구분"), "S")) & "=" &
                                                        Trim(cls공통.checknull(mr1("만상_카드번호"), "S")) & "=" &
                                                        Trim(cls공통.checknull(mr1("만상_카드명"), "S")) & "=" &
                                                        Trim(cls공통.checknull(mr1("만상_거래은행명"), "S"))
                                    End If
                                    .Cells(idxRow, j).Text = return_string
                                ' Other columns copy the column named by strFieldList(j) as text.
                                ' 수정여부 has no column name, so its cell stays empty.
                                Case Else
                                    If strFieldList(j) <> "" Then return_string = cls공통.checknull(mr1(strFieldList(j)), "S")
                                    .Cells(idxRow, j).Text = return_string
                            End Select
                        Next

                        idxRow = idxRow + 1
                    Next
                End With

                md1.Clear()
            End With

            bOK = True
        Catch ex As Exception
            resetodbcCmd(tmpcmd, tmpReader)

            bOK = False : Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(tmpcmd, tmpReader)

        Return bOK
    End Function
End Class
