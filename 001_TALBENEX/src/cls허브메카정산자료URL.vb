' Stores, per business code and data type, a login ID, a password, a home page URL and a data URL,
' and shows or edits them. The key is the pair 사업장코드 and 자료종류, and every read and write finds its
' row by that pair. The public fields hold one record: read레코드 fills them, and write레코드 and the
' update functions send them to the database. loadSpread uses the search fields to fill a FarPoint
' Spread grid, in the column order set by COL_LIST and strFieldList. load목록 fills a combo box with
' the active data types. Each database method gets a command from setodbcCmd and frees it with
' resetodbcCmd.
Option Strict Off
Option Explicit On

Public Class cls허브메카정산자료URL

    ''' <summary>
    ''' Screen id passed to disErrMsg when a method fails, so the error is shown against the screen
    ''' that owns this object.
    ''' </summary>
    Public scrid As String

    Public Const clsName As String = "허브메카정산자료URL"


    ''' <summary>
    ''' Set by read레코드, or by the lookup after an insert in write레코드. No write uses it as a key.
    ''' </summary>
    Public ID As Integer
    Public 사업장코드 As String
    Public 자료종류 As String
    Public 아이디 As String
    Public 암호 As String
    Public 홈페이지URL As String
    Public 자료URL As String
    Public 등록일시 As Date
    Public 등록자 As String
    Public 수정일시 As Date
    Public 수정자 As String
    Public 사용여부 As String

    ' #######################################
    '검색조건 ##############################
    ' #######################################
    Public 검색조건_사업장코드 As String = g_작업환경.사업장코드
    Public 검색조건_검색어 As String

    ' #######################################
    '검색결과 ##############################
    ' #######################################
    Public 검색결과_n자료개수 As Integer ' 검색조건에 해당하는 레코드 개수를 담는다.

    ' #######################################
    '그리드 설정 ###########################
    ' #######################################
    Public Enum COL_LIST
        사용여부 = 0
        자료종류 = 1
        아이디 = 2
        암호 = 3
        자료URL = 4
        홈페이지URL = 5
        [ID] = 6
        수정여부 = 7

        ''' <summary>
        ''' COUNT sits after the last column, so it equals the number of grid columns (8). It sizes
        ''' strFieldList and limits the column loop in loadSpread.
        ''' </summary>
        COUNT
    End Enum
    ''' <summary>
    ''' Field names read from the DataTable, indexed by COL_LIST. The empty last entry, for 수정여부,
    ''' makes loadSpread write a blank cell in that column instead of reading a field.
    ''' </summary>
    Public strFieldList() As String = New String(COL_LIST.COUNT - 1) {"사용여부", "자료종류", "아이디", "암호", "자료URL", "홈페이지URL", "ID", ""}

    ''' <summary>
    ''' Shared, so every query and the CREATE statement use the same table name.
    ''' </summary>
    Public Shared TBLNAME_허브메카정산자료URL As String = "허브메카정산자료URL"

    ''' <summary>
    ''' Length for each text field, passed to EStr in validate레코드. The date fields have no entry
    ''' here.
    ''' </summary>
    Public Enum FLD_LEN
        사업장코드 = 10
        자료종류 = 32
        아이디 = 32
        암호 = 32
        홈페이지URL = 255
        자료URL = 255

        '('audit field)
        등록자 = 32
        수정자 = 32
        사용여부 = 1
    End Enum

    ''' <summary>
    ''' scr_id is kept for error messages. The three init calls reset the record, the search term
    ''' and the result count.
    ''' </summary>
    Sub New(Optional ByVal scr_id As String = "")

        scrid = scr_id

        initData()
        init검색조건()
        init검색결과()

    End Sub
    ''' <summary>
    ''' The dates are set to 0001-01-01, the same value read레코드 uses when a date column is NULL. The
    ''' business code comes from the session.
    ''' </summary>
    Sub initData()

        ID = 0
        사업장코드 = g_작업환경.사업장코드
        자료종류 = ""
        아이디 = ""
        암호 = ""
        홈페이지URL = ""
        자료URL = ""
        등록일시 = Date.Parse("0001-01-01")
        등록자 = ""
        수정일시 = Date.Parse("0001-01-01")
        수정자 = ""
        사용여부 = ""


    End Sub
    Sub init검색조건()

        검색조건_검색어 = ""

    End Sub
    Sub init검색결과()

        검색결과_n자료개수 = 0

    End Sub

    ''' <summary>
    ''' Shared, so it can run without an instance. It returns False only when g_canDoQuery refuses
    ''' the query.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim ret As Boolean = True

        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing


        Try
            ' When the query gate is closed, the user gets a message and the database is not
            ' touched.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation + vbOKOnly)
                Return False
            End If

            Call cls데이터테이블.initFirst()

            Call setodbcCmd(cmd, dr)

            Dim strSQL As String

            strSQL = "CREATE TABLE " & TBLNAME_허브메카정산자료URL
            strSQL = strSQL & "("
            ' Only MYSQL gets the AUTO_INCREMENT syntax. Any other DB종류 gets IDENTITY(1,1).
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID              INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID              INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "사업장코드         varchar(10) NOT NULL DEFAULT '' ,"
            strSQL = strSQL & "자료종류            char(02) not NULL default '',"
            strSQL = strSQL & "아이디              varchar(32) not NULL default '',"
            strSQL = strSQL & "암호                varchar(32) not NULL default '',"
            strSQL = strSQL & "홈페이지URL         varchar(255) NULL,"
            strSQL = strSQL & "자료URL             varchar(255) NULL,"

            strSQL = strSQL & "등록일시            datetime null,"
            strSQL = strSQL & "등록자              varchar(32) null,"
            strSQL = strSQL & "수정일시            datetime null,"
            strSQL = strSQL & "수정자              varchar(32) null,"
            strSQL = strSQL & "사용여부            CHAR(1) NULL DEFAULT 'Y',"

            ' The primary key (사업장코드, 자료종류) is the pair every WHERE in this class uses. ID is only
            ' unique, so an insert leaves it to the database.
            strSQL = strSQL & "constraint p1_허브메카정산자료URL primary key (사업장코드, 자료종류),"
            strSQL = strSQL & "constraint u1_허브메카정산자료URL unique (ID)"
            strSQL = strSQL & ") " & g_strCHARSET


            cmd.CommandText = strSQL

            ' If the CREATE fails, for example because the table already exists, the empty Catch
            ' drops the error and ret stays True.
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        Call resetodbcCmd(cmd, dr)

        Return ret

    End Function

    ''' <summary>
    ''' Passes each text field through EStr with its FLD_LEN length before write레코드 builds any SQL.
    ''' The dates skip this step.
    ''' </summary>
    Public Sub validate레코드()

        With Me

            .사업장코드 = EStr(.사업장코드, FLD_LEN.사업장코드)
            .자료종류 = EStr(.자료종류, FLD_LEN.자료종류)
            .아이디 = EStr(.아이디, FLD_LEN.아이디)
            .암호 = EStr(.암호, FLD_LEN.암호)
            .홈페이지URL = EStr(.홈페이지URL, FLD_LEN.홈페이지URL)
            .자료URL = EStr(.자료URL, FLD_LEN.자료URL)

            '등록일시
            '수정일시

            .등록자 = EStr(.등록자, FLD_LEN.등록자)
            .수정자 = EStr(.수정자, FLD_LEN.수정자)

            .사용여부 = EStr(.사용여부, FLD_LEN.사용여부)

        End With

    End Sub

    ''' <summary>
    ''' str기록방법 equal to cls기록종류.추가 means add only. Any other value inserts the row when it is
    ''' missing and updates it when it exists. b중복오류표시 chooses between an error and a silent True
    ''' when an add finds an existing row.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean

        Dim ret As Boolean = False

        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing

        Dim b추가 As Boolean = False

        Try

            Call validate레코드()

            Call setodbcCmd(cmd, dr)

            Dim strSQL As String
            ' Checks whether a row with this key already exists. The result decides between INSERT
            ' and UPDATE.
            strSQL = "SELECT * FROM " & TBLNAME_허브메카정산자료URL
            strSQL = strSQL & " WHERE 사업장코드=?"
            strSQL = strSQL & " and 자료종류=?"


            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            ' ODBC uses positional ? markers, so parameters must be added in the order the markers
            ' appear. The @ names are only labels.
            cmd.Parameters.AddWithValue("@사업장코드", If(사업장코드, ""))
            cmd.Parameters.AddWithValue("@자료종류", If(자료종류, ""))
            dr = cmd.ExecuteReader
            b추가 = True
            If dr.HasRows Then
                b추가 = False
            End If
            dr.Close()

            ' An add that finds an existing row either throws, which the Catch turns into False
            ' plus a message, or skips the write.
            If str기록방법 = cls기록종류.추가 And b추가 = False Then
                '추가인데 존재한다면

                If b중복오류표시 = True Then
                    Throw New Exception("자료종류 [" & 자료종류 & "]이 이미 존재하여" & vbNewLine & "같은 자료종류를 추가할 수 없습니다")
                Else
                    ret = True
                    ' Jumps past the INSERT or UPDATE to the cleanup, with ret already True.
                    GoTo Norecord
                End If

            End If

            '추가
            If (b추가 = True) Then


                ' Kept in the field so that the INSERT and the ID lookup below use the same
                ' timestamp literal.
                Me.등록일시 = Date.Now

                Me.등록자 = g_작업환경.작업자아이디

                strSQL = "INSERT INTO " & TBLNAME_허브메카정산자료URL
                strSQL = strSQL & "("
                strSQL = strSQL & " 사업장코드, 자료종류, 아이디, 암호"
                strSQL = strSQL & ", 홈페이지URL, 자료URL"
                strSQL = strSQL & ", 등록일시, 등록자, 사용여부"
                strSQL = strSQL & ")"
                strSQL = strSQL & " VALUES ("
                strSQL = strSQL & " ?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                ' The date goes into the SQL as a literal from getStrDateFull, not as a parameter.
                ' So the next ? is 등록자, which is the 7th parameter added.
                strSQL = strSQL & "," & cls공통.getStrDateFull(Me.등록일시, True)
                strSQL = strSQL & ",?"
                ' A new row is always active. The current 사용여부 field is ignored here.
                strSQL = strSQL & ", 'Y'"
                strSQL = strSQL & ")"

                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@사업장코드", If(사업장코드, ""))
                cmd.Parameters.AddWithValue("@자료종류", If(자료종류, ""))
                cmd.Parameters.AddWithValue("@아이디", If(아이디, ""))
                cmd.Parameters.AddWithValue("@암호", If(암호, ""))
                cmd.Parameters.AddWithValue("@홈페이지URL", If(홈페이지URL, ""))
                cmd.Parameters.AddWithValue("@자료URL", If(자료URL, ""))
                cmd.Parameters.AddWithValue("@등록자", If(등록자, ""))

            Else
                '수정

                Me.수정일시 = Date.Now
                ' The update branch leaves 등록일시, 등록자 and 사용여부 alone. update사용여부 is the only method
                ' that changes 사용여부.
                Me.수정자 = g_작업환경.작업자아이디

                strSQL = "UPDATE " & TBLNAME_허브메카정산자료URL
                strSQL = strSQL & " SET"
                strSQL = strSQL & " 아이디=?"
                strSQL = strSQL & ",암호=?"
                strSQL = strSQL & ",홈페이지URL=?"
                strSQL = strSQL & ",자료URL=?"
                strSQL = strSQL & ",수정일시=" & cls공통.getStrDateFull(Me.수정일시, True)
                strSQL = strSQL & ",수정자=?"

                ' The key parameters come last here because their ? markers follow the SET list.
                strSQL = strSQL & " WHERE 사업장코드=?"
                strSQL = strSQL & " and 자료종류=?"

                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@아이디", If(아이디, ""))
                cmd.Parameters.AddWithValue("@암호", If(암호, ""))
                cmd.Parameters.AddWithValue("@홈페이지URL", If(홈페이지URL, ""))
                cmd.Parameters.AddWithValue("@자료URL", If(자료URL, ""))
                cmd.Parameters.AddWithValue("@수정자", If(수정자, ""))
                cmd.Parameters.AddWithValue("@사업장코드", If(사업장코드, ""))
                cmd.Parameters.AddWithValue("@자료종류", If(자료종류, ""))
            End If

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            If b추가 = True Then

                ' Finds the new ID by matching every inserted value plus the exact timestamp
                ' literal. If nothing matches, ID keeps its old value.
                strSQL = "SELECT ID FROM " & TBLNAME_허브메카정산자료URL
                strSQL = strSQL & " WHERE 사업장코드=?"
                strSQL = strSQL & " and 자료종류=?"
                strSQL = strSQL & " AND 아이디=?"
                strSQL = strSQL & " AND 암호=?"
                strSQL = strSQL & " AND 홈페이지URL=?"
                strSQL = strSQL & " AND 자료URL=?"
                strSQL = strSQL & " AND 등록일시=" & cls공통.getStrDateFull(Me.등록일시, True)
                strSQL = strSQL & " AND 등록자=?"

                cmd.CommandText = strSQL
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@사업장코드", If(사업장코드, ""))
                cmd.Parameters.AddWithValue("@자료종류", If(자료종류, ""))
                cmd.Parameters.AddWithValue("@아이디", If(아이디, ""))
                cmd.Parameters.AddWithValue("@암호", If(암호, ""))
                cmd.Parameters.AddWithValue("@홈페이지URL", If(홈페이지URL, ""))
                cmd.Parameters.AddWithValue("@자료URL", If(자료URL, ""))
                cmd.Parameters.AddWithValue("@등록자", If(등록자, ""))

                dr = cmd.ExecuteReader

                If dr.HasRows = True Then

                    dr.Read()


                    ' The value is read as Long and then assigned to the Integer field. Option
                    ' Strict Off allows this narrowing.
                    Me.ID = CLng(cls공통.checknull(dr("ID"), "L"))

                End If

                dr.Close()

            End If

            ret = True

        Catch ex As Exception

            ' resetodbcCmd also runs again after End Try, so cleanup happens twice on this path.
            ret = False
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

' Reached both at the end of the normal flow and by the GoTo for a skipped duplicate.
Norecord:

        Call resetodbcCmd(cmd, dr)

        Return ret

    End Function

    ''' <summary>
    ''' Returns True once the grid is filled. 검색결과_n자료개수 then holds the row count.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread, Optional ByRef StatusBar2 As System.Windows.Forms.StatusBar = Nothing) As Boolean

        Dim ret As Boolean = False

        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing
        Dim da As New Odbc.OdbcDataAdapter
        Dim table As New DataTable
        Dim dataRowCurrent As DataRow

        Dim b_프로그레스바사용 As Boolean = False
        Dim progressbar1 As System.Windows.Forms.ProgressBar = Nothing

        b_프로그레스바사용 = False
        ' The progress bar is only made when a status bar is given, and it is attached to that
        ' status bar.
        If Not StatusBar2 Is Nothing Then
            b_프로그레스바사용 = True
        End If
        If b_프로그레스바사용 = True Then
            progressbar1 = cls공통.newProgressBar(Nothing)
            progressbar1.Parent = StatusBar2
            progressbar1.Visible = True
        End If

        Try

            With spread.ActiveSheet
                ' Clears the grid and the count first, so a failed query leaves an empty grid with
                ' a count of 0.
                .RowCount = 0
            End With
            검색결과_n자료개수 = 0

            Call setodbcCmd(cmd, dr)

            Dim strSelect As String
            Dim strFrom As String
            Dim strWhere As String

            Dim str자료종류 As String

            strSelect = "SELECT * FROM " & TBLNAME_허브메카정산자료URL

            strWhere = ""
            cmd.Parameters.Clear()

            '사업장코드
            If 검색조건_사업장코드 <> "" Then
                ' Conditions are joined with AND, and each parameter is added in the same order as
                ' its ? marker.
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & " 사업장코드=?"
                cmd.Parameters.AddWithValue("@사업장코드", 검색조건_사업장코드)
            End If

            '검색조건_검색어
            If 검색조건_검색어 <> "" Then

                str자료종류 = 검색조건_검색어

                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "(" & " 자료URL LIKE ?" & ")"
                ' The search term can match anywhere in 자료URL: for example "abc" becomes "%abc%".
                cmd.Parameters.AddWithValue("@자료URL", "%" & str자료종류 & "%")

            End If

            If strWhere <> "" Then
                strSelect = strSelect & " WHERE " & strWhere
            End If

            strFrom = strSelect

            ' The filtered SELECT becomes subquery A. The outer query returns all of its columns.
            strSelect = "SELECT A.*"
            strSelect = strSelect & " FROM (" & strFrom & ") A"

            cmd.CommandText = strSelect
            da.SelectCommand = cmd

            table.Clear()
            da.Fill(table)

            Dim row As Integer
            Dim col As Integer
            Dim lastRow As Integer = 0
            Dim strValue As String = ""
            Dim cnt As Integer
            Dim n_cnt As Integer = COL_LIST.COUNT

            '전체 개수
            cnt = table.Rows.Count

            With spread.ActiveSheet
                .RowCount = cnt

                For row = 0 To cnt - 1



                    dataRowCurrent = table.Rows(row)

                    If b_프로그레스바사용 = True Then
                        ' The bar is redrawn only at whole tens of percent. For example, with
                        ' cnt=20, row 2 gives 10 and updates, while row 3 gives 15 and is skipped.
                        If CInt(row / cnt * 100) Mod 10 = 0 Then
                            progressbar1.Value = (row / cnt) * 100
                        End If
                    End If

                    If lastRow >= .RowCount Then
                        .AddRows(lastRow, 1)
                    End If


                    For col = 0 To n_cnt - 1

                        strValue = ""

                        Select Case col

                            ' "Y" in any letter case becomes the formula True. Any other value,
                            ' including empty, becomes False.
                            Case COL_LIST.사용여부
                                strValue = cls공통.checknull(dataRowCurrent.Item(strFieldList(col)), "S")
                                If strValue.ToUpper = "Y" Then
                                    strValue = "True"
                                Else
                                    strValue = "False"
                                End If
                                .SetFormula(lastRow, col, strValue)


                            Case COL_LIST.자료종류
                                str자료종류 = cls공통.checknull(dataRowCurrent.Item(strFieldList(col)), "S")
                                ' Shows the data type as name=code, with the name from
                                ' cls허브메카주문서.cls정산자료종류.get명칭.
                                strValue = cls허브메카주문서.cls정산자료종류.get명칭(str자료종류) & "=" & str자료종류
                                .Cells(lastRow, col).Text = strValue


                            Case Else

                                ' An empty field name, which is the 수정여부 column, gives a blank
                                ' cell.
                                If strFieldList(col) <> "" Then
                                    strValue = cls공통.checknull(dataRowCurrent.Item(strFieldList(col)), "S")
                                End If
                                .Cells(lastRow, col).Text = strValue
                        End Select


                    Next

                    lastRow = lastRow + 1

                Next

            End With

            검색결과_n자료개수 = cnt

            ret = True

        Catch ex As Exception

            ' Once the error is shown, ret stays False and the partly filled grid stays as it is.
            Call resetodbcCmd(cmd, dr)

            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        Call resetodbcCmd(cmd, dr)

        ' Hides the progress bar after both success and failure.
        If b_프로그레스바사용 = True Then
            progressbar1.Visible = False
            StatusBar2.Refresh()
        End If

        Return ret

    End Function

    ''' <summary>
    ''' Changes only 아이디 and 암호 for the current key. If no row matches, nothing changes and the
    ''' result is still True.
    ''' </summary>
    Public Function update아이디및암호() As Boolean
        Dim ret As Boolean = False


        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing

        Try

            Call setodbcCmd(cmd, dr)

            Dim strSQL As String = ""

            strSQL = "UPDATE " & TBLNAME_허브메카정산자료URL
            strSQL = strSQL & " SET 아이디=?"
            strSQL = strSQL & "    , 암호=?"
            strSQL = strSQL & " WHERE 사업장코드=?"
            strSQL = strSQL & " and 자료종류=?"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@아이디", If(아이디, ""))
            cmd.Parameters.AddWithValue("@암호", If(암호, ""))
            cmd.Parameters.AddWithValue("@사업장코드", If(사업장코드, ""))
            cmd.Parameters.AddWithValue("@자료종류", If(자료종류, ""))

            cmd.ExecuteNonQuery()

            ret = True

        Catch ex As Exception

            ret = False
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        Call resetodbcCmd(cmd, dr)

        Return ret
    End Function

    ''' <summary>
    ''' The value comes from the argument, not from the 사용여부 field, and the field is left unchanged.
    ''' </summary>
    Public Function update사용여부(ByVal str사용여부 As String) As Boolean
        Dim ret As Boolean = False


        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing

        Try

            Call setodbcCmd(cmd, dr)

            Dim strSQL As String = ""

            strSQL = "UPDATE " & TBLNAME_허브메카정산자료URL
            strSQL = strSQL & " SET 사용여부=?"
            strSQL = strSQL & " WHERE 사업장코드=?"
            strSQL = strSQL & " and 자료종류=?"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@사용여부", If(str사용여부, ""))
            cmd.Parameters.AddWithValue("@사업장코드", If(사업장코드, ""))
            cmd.Parameters.AddWithValue("@자료종류", If(자료종류, ""))

            cmd.ExecuteNonQuery()

            ret = True

        Catch ex As Exception

            ret = False
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        Call resetodbcCmd(cmd, dr)

        Return ret
    End Function

    ''' <summary>
    ''' Changes only 홈페이지URL for the current key. If no row matches, the result is still True.
    ''' </summary>
    Public Function update홈페이지URL() As Boolean
        Dim ret As Boolean = False


        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing

        Try

            Call setodbcCmd(cmd, dr)

            Dim strSQL As String = ""

            strSQL = "UPDATE " & TBLNAME_허브메카정산자료URL
            strSQL = strSQL & " SET 홈페이지URL=?"
            strSQL = strSQL & " WHERE 사업장코드=?"
            strSQL = strSQL & " and 자료종류=?"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@홈페이지URL", If(홈페이지URL, ""))
            cmd.Parameters.AddWithValue("@사업장코드", If(사업장코드, ""))
            cmd.Parameters.AddWithValue("@자료종류", If(자료종류, ""))

            cmd.ExecuteNonQuery()

            ret = True

        Catch ex As Exception

            ret = False
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        Call resetodbcCmd(cmd, dr)

        Return ret
    End Function

    ''' <summary>
    ''' Changes only 자료URL for the current key. If no row matches, the result is still True.
    ''' </summary>
    Public Function update자료URL() As Boolean
        Dim ret As Boolean = False


        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing

        Try

            Call setodbcCmd(cmd, dr)

            Dim strSQL As String = ""

            strSQL = "UPDATE " & TBLNAME_허브메카정산자료URL
            strSQL = strSQL & " SET 자료URL=?"
            strSQL = strSQL & " WHERE 사업장코드=?"
            strSQL = strSQL & " and 자료종류=?"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@자료URL", If(자료URL, ""))
            cmd.Parameters.AddWithValue("@사업장코드", If(사업장코드, ""))
            cmd.Parameters.AddWithValue("@자료종류", If(자료종류, ""))

            cmd.ExecuteNonQuery()

            ret = True

        Catch ex As Exception

            ret = False
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        Call resetodbcCmd(cmd, dr)

        Return ret
    End Function

    ''' <summary>
    ''' Loads one row into the fields. If no row matches, the fields are left unchanged and the
    ''' result is still True.
    ''' </summary>
    Public Function read레코드(Optional ByVal str사업장코드 As String = "", Optional ByVal str자료종류 As String = "") As Boolean

        Dim ret As Boolean = False
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing

        Dim str작업 As String = ""

        Try

            ' An empty argument falls back to the current field, so after setting the key fields
            ' the method can be called with no arguments.
            If str사업장코드 = "" Then str사업장코드 = Me.사업장코드
            If str자료종류 = "" Then str자료종류 = Me.자료종류

            Call setodbcCmd(cmd, dr)

            Dim strSQL As String

            strSQL = "SELECT * FROM " & TBLNAME_허브메카정산자료URL
            strSQL = strSQL & " WHERE 사업장코드=?"
            strSQL = strSQL & " and 자료종류=?"


            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@사업장코드", If(str사업장코드, ""))
            cmd.Parameters.AddWithValue("@자료종류", If(str자료종류, ""))
            dr = cmd.ExecuteReader
            If dr.HasRows = True Then
                dr.Read()

                ID = CLng(cls공통.checknull(dr("ID"), "L"))
                사업장코드 = cls공통.checknull(dr("사업장코드"), "S")
                자료종류 = cls공통.checknull(dr("자료종류"), "S")
                아이디 = cls공통.checknull(dr("아이디"), "S")
                암호 = cls공통.checknull(dr("암호"), "S")
                홈페이지URL = cls공통.checknull(dr("홈페이지URL"), "S")
                자료URL = cls공통.checknull(dr("자료URL"), "S")

                ' A NULL date becomes "", which becomes 0001-01-01, the same empty value initData
                ' sets.
                str작업 = cls공통.checknull(dr("등록일시"), "S")
                If str작업 = "" Then str작업 = "0001-01-01"
                등록일시 = Date.Parse(str작업)

                등록자 = cls공통.checknull(dr("등록자"), "S")

                str작업 = cls공통.checknull(dr("수정일시"), "S")
                If str작업 = "" Then str작업 = "0001-01-01"
                수정일시 = Date.Parse(str작업)

                수정자 = cls공통.checknull(dr("수정자"), "S")
                사용여부 = cls공통.checknull(dr("사용여부"), "S")

            End If

            dr.Close()

            ret = True

        Catch ex As Exception

            ret = False
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        Call resetodbcCmd(cmd, dr)

        Return ret

    End Function


    ''' <summary>
    ''' Shared. It adds items to cb without clearing the ones already there.
    ''' </summary>
    Public Shared Function load목록(ByRef cb As System.Windows.Forms.ComboBox, Optional ByVal str사업장코드 As String = "") As Boolean

        Dim ret As Boolean = False

        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim dr As Odbc.OdbcDataReader = Nothing


        Try

            ' An empty business code falls back to the one in the session.
            If str사업장코드 = "" Then str사업장코드 = g_작업환경.사업장코드

            Call setodbcCmd(cmd, dr)

            Dim strSQL As String

            strSQL = "SELECT * FROM " & TBLNAME_허브메카정산자료URL
            ' Only active rows, those with 사용여부='Y', are listed, sorted by data type code.
            strSQL = strSQL & " WHERE 사업장코드=? and 사용여부='Y'"
            strSQL = strSQL & " ORDER BY 자료종류"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@사업장코드", If(str사업장코드, ""))
            dr = cmd.ExecuteReader
            Dim str자료종류 As String
            Do Until dr.Read = False

                str자료종류 = cls공통.checknull(dr("자료종류"), "S")

                ' Each item is name=code. For example, data type "1" gives "모점정산=1".
                cb.Items.Add(cls허브메카정산자료종류.get명칭(str자료종류) & "=" & str자료종류)

            Loop


            dr.Close()


            ret = True

        Catch ex As Exception

            ret = False
            Call resetodbcCmd(cmd, dr)

            ' Unlike the other methods, this shows no message: the error is thrown again as a new
            ' Exception carrying the full text, so the caller must catch it.
            Throw New Exception(ex.ToString)

        End Try

        Call resetodbcCmd(cmd, dr)

        Return ret

    End Function


End Class
