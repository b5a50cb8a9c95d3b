''' <summary>
''' Holds one row of the G마켓신용카드 table in public fields and moves it between those fields, the
''' database over ODBC, and a FarPoint spread grid. The row's key is the pair 카드명 and 카드번호.
''' createDB테이블 builds the table, write레코드 inserts or updates the row, update만상카드정보 overwrites the
''' matching flag and the 만상_ columns, read레코드 loads the non-key columns for the current key, and
''' loadSpread fills a grid with every card joined to the bank account table. Each database method
''' gets its command from setodbcCmd, binds values by position through setParams and releases them
''' with resetodbcCmd, so callers must set 카드명 and 카드번호 before calling write레코드, update만상카드정보 or
''' read레코드.
''' </summary>
Public Class clsG마켓신용카드
    ''' <summary>
    ''' Screen id handed to disErrMsg by the instance methods; the shared createDB테이블 takes its own
    ''' scrid argument instead.
    ''' </summary>
    Public scrid As String

    Public Const clsName As String = "G마켓신용카드"
    ''' <summary>
    ''' Shared rather than Const, and every query in the class builds its table name from this
    ''' value.
    ''' </summary>
    Public Shared TBLNAME_G마켓신용카드 As String = "G마켓신용카드"

    'Primary Key
    Public ID As Integer
    Public 카드명 As String         ' (pk)
    Public 카드번호 As String        ' (pk)

    '일반필드
    Public 매칭여부 As String        ' (mlog) 
    Public 만상_카드구분 As String            ' (mlog) 
    Public 만상_카드번호 As String            ' (mlog) 
    Public 만상_카드명 As String            ' (mlog)
    Public 만상_거래은행코드 As String
    Public 만상_거래개설번호 As String
    Public 만상_거래계좌번호 As String      ' (mlog) 
    Public 만상_거래은행명 As String      ' (mlog) 
    Public 만상_거래계좌명 As String      ' (mlog) 


    ''' <summary>
    ''' Column indexes of the spread sheet; each value is also the index into strFieldList. COUNT
    ''' equals 13, the number of columns, and is not itself a column.
    ''' </summary>
    Enum COL_LIST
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
    ''' Database column names in COL_LIST order. The entry at COL_LIST.만상_카드 is never read because
    ''' loadSpread builds that column itself, and the empty entry for 수정여부 makes that cell blank.
    ''' </summary>
    Public strFieldList() As String = { _
        "카드명", _
        "카드번호", _
        "매칭여부", _
        "만상_계좌", _
        "만상_카드구분", _
        "만상_카드번호", _
        "만상_카드명", _
        "만상_거래은행명", _
        "만상_거래계좌명", _
        "만상_거래은행코드", _
        "만상_거래개설번호", _
        "만상_거래계좌번호", _
        "" _
        }


    ''' <summary>
    ''' Resets both the key and the data fields, so a new object has an empty key and 매칭여부 "N".
    ''' </summary>
    Public Sub New(Optional scr_id As String = "")

        scrid = scr_id

        '테이블명은 클래스명과 같이 한다.
        initKey()
        initData()

    End Sub


    '==============================================================================
    '  설  명 :  key값 변수 초기화
    '==============================================================================
    Public Sub initKey()
        With Me
            .ID = 0
            .카드명 = ""
            .카드번호 = ""
        End With
    End Sub

    '==============================================================================
    '  설  명 :  key 이외의 변수 초기화
    '==============================================================================
    Public Sub initData()
        With Me
            ' "N" matches the column default used in createDB테이블.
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

    '==============================================================================
    '  설  명 :  쿼리 파라미터 설정
    '==============================================================================
    Private Shared Sub setParams(ByVal odbcCmd As Odbc.OdbcCommand, ByVal ParamArray values() As String)
        ' The same command object is reused for a SELECT and then an INSERT or UPDATE in write레코드,
        ' so old parameters must be cleared or they would be appended to the new ones.
        odbcCmd.Parameters.Clear()
        For Each value As String In values
            ' ODBC binds '?' markers by position, so the name is left empty and the order of
            ' values must match the order of '?' in the query text. A Nothing string is sent as ""
            ' rather than a database null.
            odbcCmd.Parameters.AddWithValue("", If(value, ""))
        Next
    End Sub


    '==============================================================================
    '  설  명 :  테이블 생성
    '==============================================================================
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Dim ret As Boolean = True

        Try
            ' Returns before setodbcCmd runs, so there is no command to release on this path.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            '프로그램 최초시작인지를 확인한다.
            Call cls데이터테이블.initFirst()

            Call setodbcCmd(odbcCmd, odbcReader)

            Dim str쿼리 As String

            str쿼리 = "CREATE TABLE " & TBLNAME_G마켓신용카드

            str쿼리 = str쿼리 & "("
            ' Only the value "MYSQL" gets AUTO_INCREMENT; any other DB종류 gets the IDENTITY(1,1)
            ' syntax.
            If g_작업환경.DB종류 = "MYSQL" Then
                str쿼리 = str쿼리 & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                str쿼리 = str쿼리 & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            str쿼리 = str쿼리 & "카드명     varchar(64) not NULL default '',"
            str쿼리 = str쿼리 & "카드번호   varchar(32) not NULL default '',"
            str쿼리 = str쿼리 & "매칭여부   char(1) NULL default 'N' ,"
            str쿼리 = str쿼리 & "만상_카드구분  char(1) NULL default '',"
            str쿼리 = str쿼리 & "만상_카드번호  varchar(24) NULL default '',"
            str쿼리 = str쿼리 & "만상_카드명    varchar(50) NULL default '',"
            str쿼리 = str쿼리 & "만상_거래은행코드   char(2) NULL default '',"
            str쿼리 = str쿼리 & "만상_거래개설번호   char(2) NULL default '',"
            str쿼리 = str쿼리 & "만상_거래계좌번호   varchar(50) NULL default '',"
            str쿼리 = str쿼리 & "만상_거래은행명   varchar(50) NULL default '',"
            str쿼리 = str쿼리 & "만상_거래계좌명   varchar(255) NULL default '',"
            ' The composite primary key is the same pair that every WHERE clause in the class
            ' uses. ID is only unique.
            str쿼리 = str쿼리 & "constraint p1_G마켓신용카드 primary key (카드명, 카드번호),"
            str쿼리 = str쿼리 & "constraint u1_G마켓신용카드 unique (id)"
            ' The charset string goes after the closing parenthesis, so it must be a valid table
            ' option for the target database.
            str쿼리 = str쿼리 & ") " & g_strCHARSET

            odbcCmd.CommandText = str쿼리

            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
            ret = False
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)

        Return ret

    End Function

    '==============================================================================
    '  설  명 :  DB에 작성
    ' Parameter
    '   - 기록종류(추가/변경)
    '==============================================================================
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean

        'str기록방법 = cls기록종류.[추가] --> 중복 체크한다.
        '  str기록방법 = cls기록종류.[갱신] --> 중복 체크하지 않는다.
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        write레코드 = False

        Dim b변경 As Boolean = False

        Try

            Call setodbcCmd(odbcCmd, odbcReader)

            '----------------------------------------------------------------
            ' 기존 레코드가 존재하면 변경모드로, 존재하지 않으면 추가모드로
            '----------------------------------------------------------------
            Dim str쿼리 As String

            str쿼리 = "SELECT * FROM " & TBLNAME_G마켓신용카드

            str쿼리 = str쿼리 & " WHERE 카드명=?"
            str쿼리 = str쿼리 & " AND 카드번호=?"

            odbcCmd.CommandText = str쿼리
            setParams(odbcCmd, 카드명, 카드번호)
            odbcReader = odbcCmd.ExecuteReader

            ' Despite its name, True here means no row was found, so the INSERT branch is taken.
            b변경 = True

            If odbcReader.HasRows Then
                b변경 = False
            End If

            ' The reader must be closed before the same command can run the next statement.
            odbcReader.Close()

            '추가모드인데 이미 존재하면 return
            If str기록방법 = cls기록종류.추가 And b변경 = False Then
                If b중복오류표시 Then
                    Throw New Exception("신용카드 [카드명='" & 카드명 & "', 카드번호='" & 카드번호 & "']이" & _
                                        "이미 존재하여 신용카드를 추가할 수 없습니다")
                Else
                    write레코드 = True
                    ' Leaves the Try without writing; the release at the end still runs and the
                    ' result stays True.
                    Exit Try
                End If

            End If

            '----------------------------------------------------------------
            If b변경 Then 'insert
                ' Only the key and 매칭여부 'N' are inserted, so the object's 만상_ fields are not
                ' stored by this branch and the columns keep their '' defaults.
                str쿼리 = "INSERT INTO " & TBLNAME_G마켓신용카드
                str쿼리 = str쿼리 & "(카드명, 카드번호, 매칭여부"
                str쿼리 = str쿼리 & ")"

                str쿼리 = str쿼리 & " VALUES ("
                str쿼리 = str쿼리 & "?"
                str쿼리 = str쿼리 & ",?"
                str쿼리 = str쿼리 & ",'N'"
                str쿼리 = str쿼리 & ")"

                setParams(odbcCmd, 카드명, 카드번호)
            Else
                '----------------------------------------------------------------
                'update

                str쿼리 = "UPDATE " & TBLNAME_G마켓신용카드

                ' Updates the eight 만상_ columns; 매칭여부 is not among them.
                str쿼리 = str쿼리 & " SET "
                str쿼리 = str쿼리 & " 만상_카드구분=?"
                str쿼리 = str쿼리 & ", 만상_카드번호=?"
                str쿼리 = str쿼리 & ", 만상_카드명=?"
                str쿼리 = str쿼리 & ", 만상_거래은행코드=?"
                str쿼리 = str쿼리 & ", 만상_거래개설번호=?"
                str쿼리 = str쿼리 & ", 만상_거래계좌번호=?"
                str쿼리 = str쿼리 & ", 만상_거래은행명=?"
                str쿼리 = str쿼리 & ", 만상_거래계좌명=?"

                str쿼리 = str쿼리 & " WHERE 카드명=?"
                str쿼리 = str쿼리 & " AND 카드번호=?"

                ' The eight SET values come first and the two keys last, in the same order as the
                ' '?' markers.
                setParams(odbcCmd, 만상_카드구분, 만상_카드번호, 만상_카드명, 만상_거래은행코드, 만상_거래개설번호, _
                          만상_거래계좌번호, 만상_거래은행명, 만상_거래계좌명, 카드명, 카드번호)
            End If

            odbcCmd.CommandText = str쿼리
            odbcCmd.ExecuteNonQuery()

            write레코드 = True

        Catch ex As Exception
            write레코드 = False

            Call resetodbcCmd(odbcCmd, odbcReader)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)

    End Function

    '==============================================================================
    '  설  명 :  만상 카드정보 갱신
    '==============================================================================
    Public Function update만상카드정보() As Boolean

        Dim bret As Boolean = False
        Dim bupdate As Boolean = False

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Try
            Call setodbcCmd(odbcCmd, odbcReader)

            '----------------------------------------------------------------
            'update

            Dim str쿼리 As String

            str쿼리 = "UPDATE " & TBLNAME_G마켓신용카드

            str쿼리 = str쿼리 & " SET "
            str쿼리 = str쿼리 & "  매칭여부=?"
            str쿼리 = str쿼리 & ", 만상_카드구분=?"
            str쿼리 = str쿼리 & ", 만상_카드번호=?"
            str쿼리 = str쿼리 & ", 만상_카드명=?"
            str쿼리 = str쿼리 & ", 만상_거래은행코드=?"
            str쿼리 = str쿼리 & ", 만상_거래개설번호=?"
            str쿼리 = str쿼리 & ", 만상_거래계좌번호=?"
            str쿼리 = str쿼리 & ", 만상_거래은행명=?"
            str쿼리 = str쿼리 & ", 만상_거래계좌명=?"
            str쿼리 = str쿼리 & " WHERE 카드명=?"
            str쿼리 = str쿼리 & " AND 카드번호=?"

            odbcCmd.CommandText = str쿼리
            setParams(odbcCmd, 매칭여부, 만상_카드구분, 만상_카드번호, 만상_카드명, 만상_거래은행코드, 만상_거래개설번호, _
                      만상_거래계좌번호, 만상_거래은행명, 만상_거래계좌명, 카드명, 카드번호)
            odbcCmd.ExecuteNonQuery()

            update만상카드정보 = True

        Catch ex As Exception
            Call resetodbcCmd(odbcCmd, odbcReader)
            update만상카드정보 = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)

    End Function
    '==============================================================================
    '  설  명 :  Key조건에 의한 DB에서 Record를 읽어 변수에 입력
    ' Object Table --> Object Field
    ' Parameter
    '==============================================================================
    Public Function read레코드() As Boolean

        Dim bret As Boolean = False
        Dim bUnique As Boolean = False
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Try
            '---------------------------------------------
            ' 기존 레코드를 읽는다.
            '---------------------------------------------
            initData()

            Call setodbcCmd(odbcCmd, odbcReader)

            Dim str쿼리 As String

            str쿼리 = "SELECT * FROM " & TBLNAME_G마켓신용카드
            str쿼리 = str쿼리 & " WHERE 카드명=?"
            str쿼리 = str쿼리 & " AND 카드번호=?"

            odbcCmd.CommandText = str쿼리
            setParams(odbcCmd, 카드명, 카드번호)
            odbcReader = odbcCmd.ExecuteReader

            If odbcReader.HasRows Then
                odbcReader.Read()

                ' The CLng result is narrowed into the Integer ID; a value out of range would
                ' throw and end in the Catch with False.
                ID = CLng(cls공통.checknull(odbcReader("id"), "L"))

                매칭여부 = cls공통.checknull(odbcReader("매칭여부"), "S")
                만상_카드구분 = cls공통.checknull(odbcReader("만상_카드구분"), "S")
                만상_카드번호 = cls공통.checknull(odbcReader("만상_카드번호"), "S")
                만상_카드명 = cls공통.checknull(odbcReader("만상_카드명"), "S")
                만상_거래은행코드 = cls공통.checknull(odbcReader("만상_거래은행코드"), "S")
                만상_거래개설번호 = cls공통.checknull(odbcReader("만상_거래개설번호"), "S")
                만상_거래계좌번호 = cls공통.checknull(odbcReader("만상_거래계좌번호"), "S")
                만상_거래은행명 = cls공통.checknull(odbcReader("만상_거래은행명"), "S")
                만상_거래계좌명 = cls공통.checknull(odbcReader("만상_거래계좌명"), "S")

            End If
            odbcReader.Close()

            read레코드 = True

        Catch ex As Exception
            Call resetodbcCmd(odbcCmd, odbcReader)
            read레코드 = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)

    End Function

    '==============================================================================
    '  설  명 :  DB에서 Record를 읽어 fpSpread 표시
    ' Object Field --> fpSpread
    ' Parameter
    '==============================================================================
    Public 검색결과_n자료개수 As Integer

    ''' <summary>
    ''' Lists every card and ignores the object's key. The LEFT JOIN matches 카드명 to the account
    ''' table's 은행명, so a card whose name equals an account marked 'Y' is shown locked, gray and
    ''' matched. A name matching several account rows appears once per match.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean

        Dim ret_val As Boolean = False
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Dim dataAdapter = New System.Data.Odbc.OdbcDataAdapter

        Try
            Call setodbcCmd(odbcCmd, odbcReader)

            검색결과_n자료개수 = 0

            With spread
                ' Clearing first means a failure after this point leaves the grid empty rather
                ' than showing stale rows.
                .ActiveSheet.RowCount = 0

                Dim str쿼리 As String

                ' The alias keeps the account's flag apart from the card's own A.매칭여부.
                str쿼리 = "SELECT A.*, B.매칭여부 AS 계좌_매칭여부 FROM " & TBLNAME_G마켓신용카드 & " A"
                str쿼리 = str쿼리 & " LEFT JOIN " & clsG마켓은행계좌.TBLNAME_G마켓은행계좌 & " B"
                str쿼리 = str쿼리 & "    ON A.카드명=B.은행명"
                str쿼리 = str쿼리 & " ORDER BY A.카드명, A.카드번호"

                odbcCmd.CommandText = str쿼리

                dataAdapter.SelectCommand = odbcCmd

                Dim objDR As DataRow
                Dim objDT As New DataTable
                objDT.Clear()
                ' The adapter loads all rows into memory, so the reader from setodbcCmd is not
                ' used here.
                dataAdapter.Fill(objDT)

                Dim row_index As Integer
                Dim str값 As String

                Dim rows As Integer = objDT.Rows.Count
                검색결과_n자료개수 = rows

                With .ActiveSheet
                    .RowCount = rows

                    row_index = 0

                    For i As Integer = 0 To rows - 1
                        objDR = objDT.Rows.Item(i)

                        If row_index >= .RowCount Then
                            .AddRows(row_index, 1)
                        End If

                        ' The comparison is case-insensitive after ToUpper, so 'y' also locks the
                        ' row.
                        If cls공통.checknull(objDR("계좌_매칭여부"), "S").ToUpper = "Y" Then
                            .Rows(row_index).Locked = True
                            .Rows(row_index).BackColor = Color.LightGray
                        End If

                        ' Runs from column 0 to 수정여부 (12) and leaves out COUNT.
                        For j As Integer = COL_LIST.카드명 To COL_LIST.수정여부

                            str값 = ""

                            Select Case j
                                ' Set through Formula as "True" or "False". Example: the card's
                                ' own flag is 'N' but the joined account's flag is 'y', so the
                                ' cell gets "True".
                                Case COL_LIST.매칭여부
                                    str값 = Trim(cls공통.checknull(objDR(strFieldList(j)), "S"))

                                    If str값.ToUpper = "Y" Then
                                        str값 = "True"
                                    Else
                                        str값 = "False"
                                        If cls공통.checknull(objDR("계좌_매칭여부"), "S").ToUpper = "Y" Then
                                            str값 = "True"
                                        End If
                                    End If

                                    .Cells(row_index, j).Formula = str값

                                ' Built only when both 구분 and 번호 are non-blank after Trim; 카드명 and
                                ' 은행명 may be empty. Example: 구분 "A", 번호 "77", 명 "K", 은행명 "" gives
                                ' "A=77=K=".
                                Case COL_LIST.만상_카드
                                    str값 = ""

                                    If Trim(cls공통.checknull(objDR("만상_카드구분"), "S")) <> "" _
                                        And Trim(cls공통.checknull(objDR("만상_카드번호"), "S")) <> "" _
                                        Then
                                        str값 = Trim(cls공통.checknull(objDR("만상_카드구분"), "S")) & "=" _
                                        & Trim(cls공통.checknull(objDR("만상_카드번호"), "S")) & "=" _
                                        & Trim(cls공통.checknull(objDR("만상_카드명"), "S")) & "=" _
                                        & Trim(cls공통.checknull(objDR("만상_거래은행명"), "S"))

                                    End If

                                    .Cells(row_index, j).Text = str값

                                ' Other columns are copied untrimmed. The empty field name for
                                ' 수정여부 skips the lookup, so that cell is set to "".
                                Case Else
                                    If strFieldList(j) <> "" Then
                                        str값 = cls공통.checknull(objDR(strFieldList(j)), "S")
                                    End If

                                    .Cells(row_index, j).Text = str값
                            End Select



                        Next


                        row_index = row_index + 1
                    Next


                End With

                ' Rows are released once they have been copied into the sheet.
                objDT.Clear()

            End With

            loadSpread = True

        Catch ex As Exception
            Call resetodbcCmd(odbcCmd, odbcReader)

            loadSpread = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)
        Exit Function
    End Function


End Class
