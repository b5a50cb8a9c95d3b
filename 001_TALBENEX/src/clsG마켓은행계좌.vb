''' <summary>
''' Keeps one bank account row of the G마켓은행계좌 table in public fields and moves it between the
''' database over ODBC and a spreadsheet grid. The key fields 은행명 and 계좌번호 select the row in every
''' statement. Callers set those keys, then call read레코드, write레코드 or update만상계좌정보, which fill or
''' send the 만상_ fields through positional ? parameters added by addParam. createDB테이블 builds the
''' table and is shared, and loadSpread lists all rows joined with the credit card table. Each
''' database method opens its command with setodbcCmd and releases it with resetodbcCmd.
''' </summary>
Public Class clsG마켓은행계좌

    ''' <summary>
    ''' Passed to disErrMsg by the instance methods so error messages are tied to the calling
    ''' screen; set once by the constructor.
    ''' </summary>
    Public scrid As String
    Public Const clsName As String = "G마켓은행계좌"

    ''' <summary>
    ''' Grid column indexes used by loadSpread; each value equals the position of the same name in
    ''' strFieldList, so reordering one requires reordering the other. COUNT (10) is the number of
    ''' columns, not a column itself, and loadSpread loops only up to 수정여부 (9).
    ''' </summary>
    Public Enum COL_LIST As Integer
        은행명 = 0
        계좌번호
        매칭여부
        만상_계좌
        만상_은행코드
        만상_개설번호
        만상_계좌번호
        만상_은행명
        만상_계좌명
        수정여부
        COUNT
    End Enum

    '키
    Public ID As Integer
    ''' <summary>
    ''' Together with 계좌번호 this is the table's primary key and the WHERE condition of every read and
    ''' write; ID is an auto-numbered unique column and is not used here to locate rows.
    ''' </summary>
    Public 은행명 As String
    Public 계좌번호 As String

    '데이터(permanent storage)
    Public 매칭여부 As String
    ''' <summary>
    ''' The 만상_ fields hold the account this row is matched to; the table allows 2 characters for
    ''' 은행코드 and 개설번호, 50 for 계좌번호 and 은행명, and 255 for 계좌명.
    ''' </summary>
    Public 만상_은행코드 As String
    Public 만상_개설번호 As String
    Public 만상_계좌번호 As String
    Public 만상_은행명 As String
    Public 만상_계좌명 As String

    '검색용 변수 =================
    Public Shared TBLNAME_G마켓은행계좌 As String = "G마켓은행계좌"
    ''' <summary>
    ''' Column names in COL_LIST order, read by loadSpread; the 만상_계좌 entry is not a table column
    ''' and is built from five columns instead, and the final empty entry for 수정여부 leaves that grid
    ''' column blank.
    ''' </summary>
    Public strFieldList() As String = {"은행명", _
                                       "계좌번호", _
                                       "매칭여부", _
                                       "만상_계좌", _
                                       "만상_은행코드", _
                                       "만상_개설번호", _
                                       "만상_계좌번호", _
                                       "만상_은행명", _
                                       "만상_계좌명", _
                                       ""}

    '검색결과
    Public 검색결과_n자료개수 As Integer

#Region "clsG마켓은행계좌() - 생성자"
    ''' <summary>
    ''' scr_id defaults to an empty string; both init methods run so a new object starts with ID 0,
    ''' empty strings and 매칭여부 "N".
    ''' </summary>
    Sub New(Optional ByVal scr_id As String = "")

        scrid = scr_id

        initKey()
        initData()
    End Sub
#End Region

#Region "initKey() 변수초기화"
    ''' <summary>
    ''' Resets only the key fields; read레코드 calls initData but not this, so the keys a caller set
    ''' survive a read.
    ''' </summary>
    Sub initKey()
        With Me
            .ID = 0
            .은행명 = ""
            .계좌번호 = ""
        End With
    End Sub
#End Region

#Region "initData() 변수초기화"
    ''' <summary>
    ''' Sets the non-key fields to the same defaults the table declares; read레코드 calls it first so a
    ''' missing row leaves these defaults rather than the previous row's values.
    ''' </summary>
    Sub initData()
        With Me
            .매칭여부 = "N"
            .만상_은행코드 = ""
            .만상_개설번호 = ""
            .만상_계좌번호 = ""
            .만상_은행명 = ""
            .만상_계좌명 = ""
        End With
    End Sub
#End Region

#Region "addParam() - 명령 매개변수 추가"
    ''' <summary>
    ''' ODBC binds ? placeholders by position, not by name, so callers must add parameters in
    ''' exactly the placeholder order; a Nothing value is sent as an empty string, so no parameter
    ''' is bound as null.
    ''' </summary>
    Private Shared Sub addParam(ByVal cmd As Odbc.OdbcCommand, ByVal value As String)
        cmd.Parameters.AddWithValue("?", If(value, ""))
    End Sub
#End Region

#Region "createDB테이블() - 테이블생성"
    '***********************************************************************
    'Name       : createDB테이블
    'Purpose    : 테이블생성
    'Parameters : 
    'Returns    : Boolean
    '***********************************************************************
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean

        ' Starts as success; the refused-query path and the Catch below are the only places that
        ' turn it to False.
        createDB테이블 = True

        Dim cmd As Odbc.OdbcCommand
        Dim reader As Odbc.OdbcDataReader
        Dim strSQL As String

        Try
            ' When g_canDoQuery refuses, the user is asked to retry and False is returned before
            ' any command is built.
            If Not g_canDoQuery(scrid) Then
                MsgBox(clsMsg.MSG_RETRY, MsgBoxStyle.Information)
                Return False
            End If

            cls데이터테이블.initFirst()

            setodbcCmd(cmd, reader)

            strSQL = "CREATE TABLE " & TBLNAME_G마켓은행계좌
            strSQL = strSQL & "("
            ' Only the exact value "MYSQL" selects AUTO_INCREMENT; every other DB종류 gets the
            ' IDENTITY(1,1) syntax.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "은행명     varchar(64) not NULL default '',"
            strSQL = strSQL & "계좌번호   varchar(32) not NULL default '',"
            strSQL = strSQL & "매칭여부   char(1) NULL default 'N' ,"
            strSQL = strSQL & "만상_은행코드  char(2) NULL ,"
            strSQL = strSQL & "만상_개설번호  char(2) NULL ,"
            strSQL = strSQL & "만상_계좌번호  varchar(50) NULL ,"
            strSQL = strSQL & "만상_은행명    varchar(50) NULL ,"
            strSQL = strSQL & "만상_계좌명    varchar(255) NULL ,"
            ' The composite key rejects a second row for the same bank name and account number,
            ' which is the duplicate write레코드 checks for before inserting; id only has to be
            ' unique.
            strSQL = strSQL & "constraint p1_G마켓은행계좌 primary key (은행명, 계좌번호),"
            strSQL = strSQL & "constraint u1_G마켓은행계좌 unique (id)"
            strSQL = strSQL & ") " & g_strCHARSET
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Any failure of the statement, including one raised because the table already exists,
            ' returns False with no message shown.
            createDB테이블 = False
        End Try

        resetodbcCmd(cmd, reader)

    End Function
#End Region

#Region "write레코드() - DB에 Write(insert or update"
    '***********************************************************
    'Name       : write레코드
    'Purpose    : Write Record to Database
    'Parameters :
    'Returns    : 
    '***********************************************************
    Public Function write레코드(ByVal str기록방법 As String _
                             , Optional ByVal b중복오류표시 As Boolean = True) As Boolean

        ' str기록방법 decides only whether an existing key is an error: with the 추가 value it is
        ' rejected, with any other value the row is updated, and a missing key is inserted in
        ' every mode.
        write레코드 = False

        Dim cmd As Odbc.OdbcCommand
        Dim reader As Odbc.OdbcDataReader

        Dim strSQL As String
        Dim record_exist As Boolean = False
        Dim record_saved As Boolean = False

        Try
            setodbcCmd(cmd, reader)

            '존재여부 check
            strSQL = "SELECT *" _
                   & " FROM " & TBLNAME_G마켓은행계좌
            strSQL = strSQL & " WHERE 은행명=?" _
                            & " AND 계좌번호=?"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            addParam(cmd, 은행명)
            addParam(cmd, 계좌번호)
            reader = cmd.ExecuteReader
            ' record_saved ends True only when no row has the key, and record_exist is its
            ' opposite; the duplicate check below uses the first, the UPDATE or INSERT choice uses
            ' the second.
            record_saved = True
            If reader.HasRows Then
                record_exist = True
                record_saved = False
            End If
            reader.Close()

            '기록하려하는 작업이 INSERT이고 같은 키값으로 기존 전표가 있으면 중복오류 표시
            If str기록방법 = DatabaseManager.cls기록종류.추가 And record_saved = False Then
                ' With b중복오류표시 False the duplicate is skipped and True is returned without writing
                ' anything; with True the exception is caught below, shown through disErrMsg, and
                ' False is returned.
                If b중복오류표시 Then
                    Throw New Exception("은행계좌 " & "[" _
                                        & "은행명='" & 은행명 & "', " _
                                        & "계좌번호='" & 계좌번호 & "']이" _
                                        & "이미 존재하여 은행계좌를 추가할 수 없습니다")
                Else
                    write레코드 = True
                    Exit Try
                End If
            End If

            ' Needed because the existence check left its two key parameters on the same command.
            cmd.Parameters.Clear()

            If record_exist Then
                '기존 레코드가 있으면 UPDATE 명령문 생성
                strSQL = "UPDATE " & TBLNAME_G마켓은행계좌

                strSQL = strSQL & " SET "

                ' The update leaves 매칭여부 untouched; only update만상계좌정보 writes that column.
                strSQL = strSQL & " 만상_은행코드=?"
                strSQL = strSQL & ", 만상_개설번호=?"
                strSQL = strSQL & ", 만상_계좌번호=?"
                strSQL = strSQL & ", 만상_은행명=?"
                strSQL = strSQL & ", 만상_계좌명=?"

                strSQL = strSQL & " WHERE 은행명=?"
                strSQL = strSQL & " AND 계좌번호=?"

                addParam(cmd, 만상_은행코드)
                addParam(cmd, 만상_개설번호)
                addParam(cmd, 만상_계좌번호)
                addParam(cmd, 만상_은행명)
                addParam(cmd, 만상_계좌명)
                addParam(cmd, 은행명)
                addParam(cmd, 계좌번호)

            Else
                'insert 명령문 생성
                strSQL = "INSERT INTO " & TBLNAME_G마켓은행계좌

                ' 매칭여부 is omitted, so a new row takes the table default "N"; the seven columns
                ' match seven placeholders and seven addParam calls in the same order.
                strSQL = strSQL & "(은행명, 계좌번호, 만상_은행코드, 만상_개설번호, 만상_계좌번호" _
                                & ", 만상_은행명, 만상_계좌명"
                strSQL = strSQL & ")"

                strSQL = strSQL & " VALUES ("
                strSQL = strSQL & "?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"

                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ")"

                addParam(cmd, 은행명)
                addParam(cmd, 계좌번호)
                addParam(cmd, 만상_은행코드)
                addParam(cmd, 만상_개설번호)
                addParam(cmd, 만상_계좌번호)
                addParam(cmd, 만상_은행명)
                addParam(cmd, 만상_계좌명)
            End If

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            write레코드 = True
        Catch ex As Exception
            resetodbcCmd(cmd, reader)
            write레코드 = False
            disErrMsg(scrid, clsMsg.ERRMSG_NORMAL, ex, 0)
        End Try

        resetodbcCmd(cmd, reader)

    End Function
#End Region

#Region "update만상계좌정보() - 매칭정보를 갱신"
    '***********************************************************************
    'Name       : update만상계좌정보
    'Purpose    : update만상계좌정보
    'Parameters : 
    'Returns    : Boolean
    '***********************************************************************
    Public Function update만상계좌정보() As Boolean

        update만상계좌정보 = False

        Dim bFound As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim reader As Odbc.OdbcDataReader
        Dim strSQL As String

        Try

            setodbcCmd(cmd, reader)

            ' Same SET list as the update branch of write레코드 plus 매칭여부, but with no existence
            ' check: if no row has the key nothing changes and True is still returned.
            strSQL = "UPDATE " & TBLNAME_G마켓은행계좌

            strSQL = strSQL & " SET "

            strSQL = strSQL & " 매칭여부=?"
            strSQL = strSQL & ", 만상_은행코드=?"
            strSQL = strSQL & ", 만상_개설번호=?"
            strSQL = strSQL & ", 만상_계좌번호=?"
            strSQL = strSQL & ", 만상_은행명=?"
            strSQL = strSQL & ", 만상_계좌명=?"

            strSQL = strSQL & " WHERE 은행명=?"
            strSQL = strSQL & " AND 계좌번호=?"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            addParam(cmd, 매칭여부)
            addParam(cmd, 만상_은행코드)
            addParam(cmd, 만상_개설번호)
            addParam(cmd, 만상_계좌번호)
            addParam(cmd, 만상_은행명)
            addParam(cmd, 만상_계좌명)
            addParam(cmd, 은행명)
            addParam(cmd, 계좌번호)
            cmd.ExecuteNonQuery()

            update만상계좌정보 = True

        Catch ex As Exception
            resetodbcCmd(cmd, reader)
            update만상계좌정보 = False
            disErrMsg(scrid, clsMsg.ERRMSG_NORMAL, ex, 0)
        End Try

        resetodbcCmd(cmd, reader)

    End Function
#End Region

#Region "read레코드() : DB로 부터 Read"
    '***********************************************************************
    'Name       : read레코드
    'Purpose    : read레코드
    'Parameters : 
    'Returns    : Boolean
    '***********************************************************************
    Public Function read레코드() As Boolean

        ' Returns True whenever the query runs, whether or not a row was found; a missing key
        ' shows only as default data values, and ID keeps whatever it held before.
        read레코드 = False

        Dim bFound As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim reader As Odbc.OdbcDataReader
        Dim strSQL As String

        Try
            '레코드 값 초기화
            initData()

            setodbcCmd(cmd, reader)

            strSQL = "SELECT * FROM " & TBLNAME_G마켓은행계좌
            strSQL = strSQL & " WHERE 은행명=?"
            strSQL = strSQL & " AND 계좌번호=?"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            addParam(cmd, 은행명)
            addParam(cmd, 계좌번호)

            reader = cmd.ExecuteReader

            ' Only the first matching row is read; the primary key allows no more than one.
            If reader.HasRows Then
                reader.Read()
                ' The id value goes through checknull with "L" and then to Integer, so a value
                ' beyond Integer range raises and ends in the Catch with False.
                ID = CInt(CLng(cls공통.checknull(reader("id"), "L")))
                매칭여부 = cls공통.checknull(reader("매칭여부"), "S")
                만상_은행코드 = cls공통.checknull(reader("만상_은행코드"), "S")
                만상_개설번호 = cls공통.checknull(reader("만상_개설번호"), "S")
                만상_계좌번호 = cls공통.checknull(reader("만상_계좌번호"), "S")
                만상_은행명 = cls공통.checknull(reader("만상_은행명"), "S")
                만상_계좌명 = cls공통.checknull(reader("만상_계좌명"), "S")
            End If

            reader.Close()

            read레코드 = True
        Catch ex As Exception
            resetodbcCmd(cmd, reader)
            read레코드 = False
            disErrMsg(scrid, clsMsg.ERRMSG_NORMAL, ex, 0)
        End Try

        resetodbcCmd(cmd, reader)

    End Function
#End Region

#Region "loadSpread() - Spread에 내역을 Load"
    '***********************************************************
    'Name       : loadSpread
    'Purpose    : Load Detail Information to Spread
    'Parameters : spread
    'Returns    : 
    '***********************************************************
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean

        loadSpread = False

        Dim datatable As New Data.DataTable
        Dim datarow As Data.DataRow
        Dim dataAdapter As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim reader As Odbc.OdbcDataReader
        Dim row As Integer
        Dim strSQL As String
        Dim value As String
        Dim i As Integer
        Dim j As Integer
        Dim n_rec As Integer

        Try
            setodbcCmd(cmd, reader)

            검색결과_n자료개수 = 0

            With spread


                ' Clearing first means a failed query leaves an empty grid and 검색결과_n자료개수 at 0.
                .ActiveSheet.RowCount = 0

                ' The LEFT JOIN keeps accounts with no card whose 카드명 equals 은행명, giving them a
                ' null 카드_매칭여부; if several cards share one name, the account appears once per card
                ' and 검색결과_n자료개수 counts those extra rows.
                strSQL = "SELECT A.*, B.매칭여부 AS 카드_매칭여부 " _
                         & "FROM " & TBLNAME_G마켓은행계좌 & " A"
                strSQL = strSQL & " LEFT JOIN " & clsG마켓신용카드.TBLNAME_G마켓신용카드 & " B"
                strSQL = strSQL & "    ON A.은행명=B.카드명"

                strSQL = strSQL & " ORDER BY A.은행명, A.계좌번호"

                cmd.CommandText = strSQL
                dataAdapter.SelectCommand = cmd

                datatable.Clear()
                dataAdapter.Fill(datatable)

                n_rec = datatable.Rows.Count

                검색결과_n자료개수 = n_rec

                With .ActiveSheet
                    .RowCount = n_rec

                    row = 0
                    For i = 0 To n_rec - 1
                        datarow = datatable.Rows(i)

                        If row >= .RowCount Then
                            .AddRows(row, 1)
                        End If

                        '신용카드에 매칭된 경우
                        If cls공통.checknull(datarow("카드_매칭여부"), "S").ToUpper = "Y" Then
                            ' An account matched through the card table is locked against editing
                            ' and greyed so it stands apart from accounts matched directly.
                            .Rows(row).Locked = True
                            .Rows(row).BackColor = Color.LightGray
                        End If

                        ' Fills columns 0 to 9 (수정여부), so COUNT is never written; 수정여부 gets empty
                        ' text because its strFieldList entry is empty.
                        For j = 0 To COL_LIST.수정여부

                            value = ""
                            Select Case j
                                ' Either the row's own flag or the card flag being "Y" in any case
                                ' shows "True", set through Formula unlike the other columns; e.g.
                                ' 매칭여부 "n" with 카드_매칭여부 "y" gives "True", and both blank give
                                ' "False".
                                Case COL_LIST.매칭여부
                                    value = Trim(cls공통.checknull(datarow(strFieldList(j)), "S"))
                                    If value.ToUpper = "Y" Then
                                        value = "True"
                                    Else
                                        value = "False"
                                        If cls공통.checknull(datarow("카드_매칭여부"), "S").ToUpper = "Y" Then
                                            value = "True"
                                        End If
                                    End If

                                    .Cells(row, j).Formula = value

                                ' Joins five trimmed 만상_ values with "=" in the order 계좌번호, 계좌명,
                                ' 은행명, 은행코드, 개설번호, so "100", "A", "B", "01", "02" give
                                ' "100=A=B=01=02"; the cell stays blank when 만상_계좌번호 is blank,
                                ' whatever the others hold.
                                Case COL_LIST.만상_계좌
                                    value = ""
                                    If Trim(cls공통.checknull(datarow("만상_계좌번호"), "S")) <> "" Then
                                        value = Trim(cls공통.checknull(datarow("만상_계좌번호"), "S")) _
                                                & "=" & Trim(cls공통.checknull(datarow("만상_계좌명"), "S")) _
                                                & "=" & Trim(cls공통.checknull(datarow("만상_은행명"), "S")) _
                                                & "=" & Trim(cls공통.checknull(datarow("만상_은행코드"), "S")) _
                                                & "=" & Trim(cls공통.checknull(datarow("만상_개설번호"), "S"))
                                    End If

                                    .Cells(row, j).Text = value

                                Case Else
                                    If strFieldList(j) <> "" Then
                                        value = cls공통.checknull(datarow(strFieldList(j)), "S")
                                    End If

                                    .Cells(row, j).Text = value
                            End Select

                        Next

                        row = row + 1
                    Next
                End With
                datatable.Clear()

            End With

            loadSpread = True
        Catch ex As Exception
            resetodbcCmd(cmd, reader)
            loadSpread = False
            disErrMsg(scrid, clsMsg.ERRMSG_NORMAL, ex, 0)
        End Try

        resetodbcCmd(cmd, reader)

    End Function
#End Region

End Class
