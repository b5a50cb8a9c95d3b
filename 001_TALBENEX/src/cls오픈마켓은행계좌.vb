''' <summary>
''' Keeps one open-market bank account, keyed by bank name plus account number, together with its
''' 만상_ mapping fields and a matching flag, and moves it between these public fields, an ODBC table
''' and a FarPoint spread grid. createDB테이블 builds the table, while read레코드, write레코드 and
''' update만상계좌정보 each find the row through the 은행명 and 계좌번호 fields, so those two must be set before
''' any of them is called. loadSpread fills a grid with every account joined to the credit-card
''' table, and uses COL_LIST and strFieldList together as one column map. Each database method gets
''' its command and reader from DatabaseManager.setodbcCmd and hands them back through resetodbcCmd.
''' Failures are reported through Common.disErrMsg with the screen id given to the constructor.
''' </summary>
Public Class cls오픈마켓은행계좌
    ''' <summary>
    ''' Screen id passed to Common.disErrMsg, so error messages from this object are reported
    ''' against the screen that created it.
    ''' </summary>
    Public scrid As String

    Public Const clsName As String = "오픈마켓은행계좌"
    ''' <summary>
    ''' Shared, not constant, so every SQL statement built below uses whatever value it holds at the
    ''' time of the call.
    ''' </summary>
    Public Shared TBLNAME_오픈마켓은행계좌 As String = "오픈마켓은행계좌"

    ''' <summary>
    ''' Only read레코드 fills this, from the table's auto-numbered id column; inserts and updates never
    ''' send it.
    ''' </summary>
    Public ID As Integer

    Public 은행명 As String
    Public 계좌번호 As String
    Public 매칭여부 As String
    Public 만상_은행코드 As String
    Public 만상_개설번호 As String
    Public 만상_계좌번호 As String
    Public 만상_은행명 As String
    Public 만상_계좌명 As String

    ''' <summary>
    ''' Number of rows the last loadSpread call put in the grid; it is reset to 0 before the query
    ''' runs.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer

    ''' <summary>
    ''' Grid column order: each value is also the index into strFieldList, and COUNT (10) is the
    ''' number of columns loadSpread fills per row.
    ''' </summary>
    Public Enum COL_LIST
        은행명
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
    ''' <summary>
    ''' Database column name per COL_LIST index, so the two lists must stay in the same order; 만상_계좌
    ''' is not a table column and is built by hand in loadSpread, and the empty entry for 수정여부 makes
    ''' that cell blank.
    ''' </summary>
    Public strFieldList() As String = New String() { _
                                                "은행명" _
                                                , "계좌번호" _
                                                , "매칭여부" _
                                                , "만상_계좌" _
                                                , "만상_은행코드" _
                                                , "만상_개설번호" _
                                                , "만상_계좌번호" _
                                                , "만상_은행명" _
                                                , "만상_계좌명" _
                                                , "" _
                                                }

    ''' <summary>
    ''' The key is cleared separately from the data, so read레코드 can reset only the data and keep the
    ''' key it searches by.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        Call initKey()
        Call initData()
    End Sub

    ''' <summary>
    ''' Clears the lookup key; callers set 은행명 and 계좌번호 again before reading or writing.
    ''' </summary>
    Public Sub initKey()
        Me.ID = 0

        Me.은행명 = ""
        Me.계좌번호 = ""
    End Sub

    ''' <summary>
    ''' The "N" here matches the table's default for 매칭여부, so an object that was never read agrees
    ''' with a freshly inserted row.
    ''' </summary>
    Public Sub initData()
        Me.매칭여부 = "N"
        Me.만상_은행코드 = ""
        Me.만상_개설번호 = ""
        Me.만상_계좌번호 = ""
        Me.만상_은행명 = ""
        Me.만상_계좌명 = ""
    End Sub

    ''' <summary>
    ''' ODBC binds "?" placeholders by position, so the order of addParam calls must match the order
    ''' of "?" in the SQL; a Nothing value is sent as an empty string.
    ''' </summary>
    Private Shared Sub addParam(ByVal cmd As Odbc.OdbcCommand, ByVal value As String)
        cmd.Parameters.AddWithValue("?", If(value, ""))
    End Sub

#Region "필드 헤더"
    ''' <summary>
    ''' Returns False only when DatabaseManager.g_canDoQuery refuses; the Catch is empty, so a
    ''' failing CREATE TABLE (for example on a table that already exists) still returns True.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim bolRtn As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            If (DatabaseManager.g_canDoQuery(scrid) = False) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call cls데이터테이블.initFirst()
            '-----------------------------------------------------
            '다이나믹하게 사용하는 ODBC설정 변경에서는 꼭 이와같이
            '대입문을 사용해서 odbc를 리턴받아라.
            '그렇지않으면 오류발생할 수 있다.
            '-----------------------------------------------------
            dr = Nothing
            Call DatabaseManager.setodbcCmd(cmd, dr)

            Dim strSql As String
            strSql = "CREATE TABLE " & cls오픈마켓은행계좌.TBLNAME_오픈마켓은행계좌
            strSql = strSql & "("
            ' Auto-numbering syntax differs by engine: MYSQL takes AUTO_INCREMENT, every other
            ' setting gets IDENTITY(1,1).
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                strSql = strSql & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSql = strSql & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSql = strSql & "은행명     varchar(64) not NULL default '',"
            strSql = strSql & "계좌번호   varchar(32) not NULL default '',"

            strSql = strSql & "매칭여부   char(1) NULL default 'N' ,"

            strSql = strSql & "만상_은행코드  char(2) NULL ,"
            strSql = strSql & "만상_개설번호  char(2) NULL ,"
            strSql = strSql & "만상_계좌번호  varchar(50) NULL ,"
            strSql = strSql & "만상_은행명    varchar(50) NULL ,"
            strSql = strSql & "만상_계좌명    varchar(255) NULL ,"

            ' The real key is the pair (은행명, 계좌번호), which is what every WHERE clause in this class
            ' uses; id is only kept unique.
            strSql = strSql & "constraint p1_오픈마켓은행계좌 primary key (은행명, 계좌번호),"
            strSql = strSql & "constraint u1_오픈마켓은행계좌 unique (id)"
            ' The charset clause goes after the closing parenthesis, where table options belong.
            strSql = strSql & ") " & DatabaseManager.g_strCHARSET
            cmd.CommandText = strSql
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, dr)

        Return bolRtn
    End Function

    ''' <summary>
    ''' Decides between insert and update by first checking whether the key already exists; 매칭여부 is
    ''' written by neither branch, so a new row takes the column default 'N' and an existing row
    ''' keeps its flag.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        Dim bolRtn As Boolean = False     '반환값

        Dim bol처리가능 As Boolean = False

        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Try
            '-----------------------------------------------------
            '다이나믹하게 사용하는 ODBC설정 변경에서는 꼭 이와같이
            '대입문을 사용해서 odbc를 리턴받아라.
            '그렇지않으면 오류발생할 수 있다.
            '-----------------------------------------------------
            dr = Nothing
            Call DatabaseManager.setodbcCmd(cmd, dr)

            Dim strSql As String
            strSql = "SELECT * FROM " & cls오픈마켓은행계좌.TBLNAME_오픈마켓은행계좌
            strSql = strSql & " WHERE 은행명=?"
            strSql = strSql & " AND 계좌번호=?"

            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            addParam(cmd, 은행명)
            addParam(cmd, 계좌번호)
            dr = cmd.ExecuteReader
            ' bol처리가능 True means no row has this key yet, so an INSERT is needed.
            bol처리가능 = True
            If (dr.HasRows) Then
                bol처리가능 = False
            End If
            ' The reader is closed before the same command object is reused for the write.
            dr.Close()

            ' Only 추가 mode treats an existing key as a conflict; any other mode falls through and
            ' updates the row, and a missing key is inserted in every mode.
            If (str기록방법 = DatabaseManager.cls기록종류.추가) And (bol처리가능 = False) Then   '추가 모드에서
                If (b중복오류표시 = True) Then
                    ' The throw is caught below, so the caller sees a False return and the error
                    ' message shown with this text.
                    Throw New System.Exception("은행계좌 [은행명='" & 은행명 & "', 계좌번호='" & 계좌번호 & "']이" & _
                             "이미 존재하여 은행계좌를 추가할 수 없습니다")
                Else
                    ' With duplicate errors switched off, an existing row counts as success and is
                    ' left untouched, because Exit Try skips the write.
                    bolRtn = True
                    Exit Try
                End If
            End If

            If (bol처리가능 = True) Then    '신규 
                '---------------------------------------------------------------
                'insert
                strSql = "INSERT INTO " & cls오픈마켓은행계좌.TBLNAME_오픈마켓은행계좌
                ' Seven columns and seven placeholders; ID is generated by the table and 매칭여부
                ' takes its default.
                strSql = strSql & "(은행명, 계좌번호, 만상_은행코드, 만상_개설번호, 만상_계좌번호" & _
                        ", 만상_은행명, 만상_계좌명" & _
                        ")"
                strSql = strSql & " VALUES ("
                strSql = strSql & "?"
                strSql = strSql & ",?"
                strSql = strSql & ",?"
                strSql = strSql & ",?"
                strSql = strSql & ",?"
                strSql = strSql & ",?"
                strSql = strSql & ",?"
                strSql = strSql & ")"
                cmd.Parameters.Clear()
                addParam(cmd, 은행명)
                addParam(cmd, 계좌번호)
                addParam(cmd, 만상_은행코드)
                addParam(cmd, 만상_개설번호)
                addParam(cmd, 만상_계좌번호)
                addParam(cmd, 만상_은행명)
                addParam(cmd, 만상_계좌명)
            Else            '기존 
                '--------------------------------------------------------------
                'update
                strSql = "UPDATE " & cls오픈마켓은행계좌.TBLNAME_오픈마켓은행계좌
                strSql = strSql & " SET "
                strSql = strSql & " 만상_은행코드=?"
                strSql = strSql & ", 만상_개설번호=?"
                strSql = strSql & ", 만상_계좌번호=?"
                strSql = strSql & ", 만상_은행명=?"
                strSql = strSql & ", 만상_계좌명=?"
                strSql = strSql & " WHERE 은행명=?"
                strSql = strSql & " AND 계좌번호=?"
                cmd.Parameters.Clear()
                ' SET values come first and the two key values last, matching the order of the
                ' placeholders in the SQL above.
                addParam(cmd, 만상_은행코드)
                addParam(cmd, 만상_개설번호)
                addParam(cmd, 만상_계좌번호)
                addParam(cmd, 만상_은행명)
                addParam(cmd, 만상_계좌명)
                addParam(cmd, 은행명)
                addParam(cmd, 계좌번호)
            End If

            cmd.CommandText = strSql
            cmd.ExecuteNonQuery()

            bolRtn = True
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            bolRtn = False
            Call Common.disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, dr)

        Return bolRtn
    End Function

    ''' <summary>
    ''' Unlike write레코드, this also writes 매칭여부, and it never inserts: if no row has the key, the
    ''' UPDATE affects nothing and the call still returns True.
    ''' </summary>
    Public Function update만상계좌정보() As Boolean
        Dim bolRtn As Boolean = False     '반환값
        Dim bol처리가능 As Boolean = False

        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Try
            '-----------------------------------------------------
            '다이나믹하게 사용하는 ODBC설정 변경에서는 꼭 이와같이
            '대입문을 사용해서 odbc를 리턴받아라.
            '그렇지않으면 오류발생할 수 있다.
            '-----------------------------------------------------
            dr = Nothing
            Call DatabaseManager.setodbcCmd(cmd, dr)

            Dim strSql As String

            strSql = "UPDATE " & cls오픈마켓은행계좌.TBLNAME_오픈마켓은행계좌
            strSql = strSql & " SET "
            strSql = strSql & " 매칭여부=?"
            strSql = strSql & ", 만상_은행코드=?"
            strSql = strSql & ", 만상_개설번호=?"
            strSql = strSql & ", 만상_계좌번호=?"
            strSql = strSql & ", 만상_은행명=?"
            strSql = strSql & ", 만상_계좌명=?"
            strSql = strSql & " WHERE 은행명=?"
            strSql = strSql & " AND 계좌번호=?"

            cmd.CommandText = strSql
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

            bolRtn = True
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            bolRtn = False
            Call Common.disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, dr)

        Return bolRtn
    End Function

    ''' <summary>
    ''' Returns True whether or not the key was found; when it is missing, the data fields keep the
    ''' defaults set by initData and ID keeps its previous value.
    ''' </summary>
    Public Function read레코드() As Boolean
        Dim bolRtn As Boolean = False     '반환값
        Dim bol처리가능 As Boolean = False

        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Try
            ' Resetting first stops values left over from an earlier read from surviving a lookup
            ' that finds no row.
            Me.initData()
            '-----------------------------------------------------
            '다이나믹하게 사용하는 ODBC설정 변경에서는 꼭 이와같이
            '대입문을 사용해서 odbc를 리턴받아라.
            '그렇지않으면 오류발생할 수 있다.
            '-----------------------------------------------------
            dr = Nothing
            Call DatabaseManager.setodbcCmd(cmd, dr)

            Dim strSql As String

            strSql = "SELECT * FROM " & cls오픈마켓은행계좌.TBLNAME_오픈마켓은행계좌
            strSql = strSql & " WHERE 은행명=?"
            strSql = strSql & " AND 계좌번호=?"

            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            addParam(cmd, 은행명)
            addParam(cmd, 계좌번호)
            dr = cmd.ExecuteReader

            If (dr.HasRows) Then
                ' Only the first row is read, which is enough because (은행명, 계좌번호) is the primary
                ' key.
                dr.Read()
                '------------------------------------------------------
                '읽은자료를 각필드에 대입
                Me.ID = CLng(cls공통.checknull(dr.Item("id"), "L"))

                Me.매칭여부 = cls공통.checknull(dr.Item("매칭여부"), "S")
                Me.만상_은행코드 = cls공통.checknull(dr.Item("만상_은행코드"), "S")
                Me.만상_개설번호 = cls공통.checknull(dr.Item("만상_개설번호"), "S")
                Me.만상_계좌번호 = cls공통.checknull(dr.Item("만상_계좌번호"), "S")
                Me.만상_은행명 = cls공통.checknull(dr.Item("만상_은행명"), "S")
                Me.만상_계좌명 = cls공통.checknull(dr.Item("만상_계좌명"), "S")
            End If

            dr.Close()
            bolRtn = True
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            bolRtn = False
            Call Common.disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, dr)

        Return bolRtn
    End Function

#End Region

    ''' <summary>
    ''' Replaces the grid contents with every account row; a row whose linked credit card is already
    ''' matched is locked and greyed out so it cannot be edited.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim bolRtn As Boolean = False     '반환값

        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim dt As New DataTable
        Dim dr As Odbc.OdbcDataReader

        Dim dtRow As DataRow
        Dim iRow As Integer
        Dim strSql As String
        Dim strVal As String
        Dim i As Integer
        Dim n As Integer
        Dim n_rowCount As Integer

        Try
            '-----------------------------------------------------
            '다이나믹하게 사용하는 ODBC설정 변경에서는 꼭 이와같이
            '대입문을 사용해서 odbc를 리턴받아라.
            '그렇지않으면 오류발생할 수 있다.
            '-----------------------------------------------------
            dr = Nothing
            Call DatabaseManager.setodbcCmd(cmd, dr)
            '----------------------------------------------------------
            '검색결과 설정의 0 전결
            검색결과_n자료개수 = 0
            With spread
                ' Clearing the rows first means a failed query leaves an empty grid instead of
                ' stale data.
                .ActiveSheet.RowCount = 0

                '===========================================================================
                strSql = "SELECT A.*, B.매칭여부 AS 카드_매칭여부 FROM " & cls오픈마켓은행계좌.TBLNAME_오픈마켓은행계좌 & " A"
                strSql = strSql & " LEFT JOIN " & cls오픈마켓신용카드.TBLNAME_오픈마켓신용카드 & " B"
                strSql = strSql & "    ON A.은행명=B.카드명"
                strSql = strSql & " ORDER BY A.은행명, A.계좌번호"

                cmd.CommandText = strSql
                da.SelectCommand = cmd

                '------------------------------------------------
                dt.Clear()
                da.Fill(dt)
                '-----------------------------------------------
                '행의 개수
                n_rowCount = dt.Rows.Count
                '-----------------------------------------------------
                '검색결과 설정의 1 계산단계
                검색결과_n자료개수 = n_rowCount
                '-----------------------------------------------------
                With .ActiveSheet
                    ' The sheet is sized to the result up front, so each data row n goes to grid
                    ' row iRow with the same number.
                    .RowCount = n_rowCount
                    iRow = 0
                    For n = 0 To n_rowCount - 1
                        '-------------------------------
                        dtRow = dt.Rows.Item(n)
                        If (iRow >= .RowCount) Then
                            .AddRows(iRow, 1)
                        End If


                        ' A card-side match wins over the account's own flag: the row is locked
                        ' here, and the 매칭여부 cell below is shown as True even when the account
                        ' itself says N.
                        If cls공통.checknull(dtRow.Item("카드_매칭여부"), "S").ToUpper = "Y" Then
                            .Rows(iRow).Locked = True
                            .Rows(iRow).BackColor = Color.LightGray
                        End If
                        For i = 0 To COL_LIST.COUNT - 1
                            strVal = ""
                            Select Case i
                                Case COL_LIST.매칭여부
                                    ' Any value other than Y or y (after trimming), including
                                    ' null, shows as False unless the card-side flag is Y.
                                    strVal = Trim(cls공통.checknull(dtRow.Item(strFieldList(i)), "S"))
                                    If (strVal.ToUpper = "Y") Then
                                        strVal = "True"
                                    Else
                                        strVal = "False"
                                        If cls공통.checknull(dtRow.Item("카드_매칭여부"), "S").ToUpper = "Y" Then
                                            strVal = "True"
                                        End If
                                    End If
                                    ' The matching cell is set through Formula as the text "True"
                                    ' or "False", not through Text like the other cells.
                                    .Cells(iRow, i).Formula = strVal
                                    Exit Select
                                Case COL_LIST.만상_계좌
                                    strVal = ""
                                    ' The composite cell is filled only when an account number
                                    ' exists; for example 1234, Main, BankA, 04 and 01 give
                                    ' "1234=Main=BankA=04=01".
                                    If (Trim(cls공통.checknull(dtRow.Item("만상_계좌번호"), "S")) <> "") Then
                                        strVal = Trim(cls공통.checknull(dtRow.Item("만상_계좌번호"), "S")) _
                                                & "=" & Trim(cls공통.checknull(dtRow.Item("만상_계좌명"), "S")) _
                                                & "=" & Trim(cls공통.checknull(dtRow.Item("만상_은행명"), "S")) _
                                                & "=" & Trim(cls공통.checknull(dtRow.Item("만상_은행코드"), "S")) _
                                                & "=" & Trim(cls공통.checknull(dtRow.Item("만상_개설번호"), "S"))
                                    End If
                                    .Cells(iRow, i).Text = strVal
                                    Exit Select
                                Case Else
                                    ' Columns with an empty field name, here only 수정여부, are
                                    ' written as blank text.
                                    If (strFieldList(i) <> "") Then
                                        strVal = cls공통.checknull(dtRow.Item(strFieldList(i)), "S")
                                    End If
                                    .Cells(iRow, i).Text = strVal
                                    Exit Select
                            End Select
                        Next
                        iRow = iRow + 1
                    Next
                End With
                dt.Clear()
            End With
            bolRtn = True
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            bolRtn = False
            Call Common.disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        '-----------------------------------------------------
        'DataReader를 닫을 때 제일 마지막에 딱 한번 사용해야한다.
        Call DatabaseManager.resetodbcCmd(cmd, dr)

        Return bolRtn
    End Function
End Class
