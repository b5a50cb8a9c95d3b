Imports VB = Microsoft.VisualBasic
Imports System.Data
Imports System.Data.Odbc
Imports FarPoint.Win.Spread


''' <summary>
''' Keeps one row of the 디어몰상점 table in public fields and moves it to and from the database through
''' ODBC commands. Each method gets its command from setodbcCmd and hands it back to resetodbcCmd.
''' createDB테이블 builds the table, and write레코드 inserts or updates the row keyed by 상점명 after
''' validate레코드 has passed the fields through EStr. read레코드 fills the fields from a stored row, and
''' the update methods each rewrite one or two columns of the row named by 상점명, so callers set 상점명
''' first. loadSpread fills a spread sheet from a search on 검색조건_검색어 and stores the row count in
''' 검색결과_n자료개수, while load목록 lists the names of active stores in a combo box.
''' </summary>
Public Class cls디어몰상점
    ''' <summary>
    ''' Screen identifier passed to disErrMsg when an instance method reports an error.
    ''' </summary>
    Public scrid As String

    '/// 디어몰상점 자료 field 목록
    Public Enum COL_LIST
        사용여부 = 0
        상점명
        아이디
        암호
        상점URL
        매출자료URL
        상품목록URL
        수정여부
        ''' <summary>
        ''' Because the values start at 0, COUNT equals the number of spread columns (8), and
        ''' loadSpread loops i_col from 0 to COUNT-1.
        ''' </summary>
        COUNT
    End Enum

    ''' <summary>
    ''' Widths of the text columns; createDB테이블 and validate레코드 repeat these numbers as literals
    ''' instead of reading this enum, so a width change has to be made in all three places.
    ''' </summary>
    Public Enum FLD_LEN
        상점명 = 32
        아이디 = 32
        암호 = 32
        상점URL = 255
        매출자료URL = 255
        상품목록URL = 255
        등록자 = 32
        수정자 = 32
        사용여부 = 1
    End Enum

    Public Const clsName As String = "디어몰상점"

    Public ID As Integer
    Public 상점명 As String
    Public 아이디 As String
    Public 암호 As String
    Public 상점URL As String
    Public 매출자료URL As String
    Public 상품목록URL As String
    ''' <summary>
    ''' 0001-01-01 stands for "not set" here, both after initData and when the stored column is
    ''' null.
    ''' </summary>
    Public 등록일시 As DateTime
    Public 등록자 As String
    Public 수정일시 As DateTime
    Public 수정자 As String
    ''' <summary>
    ''' 'Y' marks an active store: load목록 lists only 'Y' rows, and loadSpread shows 'Y' (in any
    ''' case) as a checked cell.
    ''' </summary>
    Public 사용여부 As String
    ''' <summary>
    ''' An empty string means no filter, so loadSpread returns every row.
    ''' </summary>
    Public 검색조건_검색어 As String
    Public 검색결과_n자료개수 As Integer

    ''' <summary>
    ''' Shared, so every instance and both shared methods target the same table name.
    ''' </summary>
    Public Shared TBLNAME_디어몰상점 As String = "디어몰상점"
    ''' <summary>
    ''' Indexed by COL_LIST, so the order must stay in step with that enum; the last empty entry
    ''' belongs to 수정여부, which has no database column and is left blank by loadSpread.
    ''' </summary>
    Public strFieldList() As String = { _
                                        "사용여부", _
                                        "상점명", _
                                        "아이디", _
                                        "암호", _
                                        "상점URL", _
                                        "매출자료URL", _
                                        "상품목록URL", _
                                        "" _
                                        }

    ''' <summary>
    ''' Starts from empty fields, an empty search term and a zero result count.
    ''' </summary>
    Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initData()
        init검색조건()
        init검색결과()
    End Sub

    ''' <summary>
    ''' DateTime.Parse("0001-01-01") yields the earliest DateTime date, the same placeholder read레코드
    ''' uses for null date columns.
    ''' </summary>
    Sub initData()
        ID = 0
        상점명 = ""
        아이디 = ""
        암호 = ""
        상점URL = ""
        매출자료URL = ""
        상품목록URL = ""
        등록일시 = DateTime.Parse("0001-01-01")
        등록자 = ""
        수정일시 = DateTime.Parse("0001-01-01")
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
    ''' Returns False only when g_canDoQuery refuses the request; any exception while building or
    ''' running the statement is caught silently and the result stays True, so True alone does not
    ''' show that the table was created.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        createDB테이블 = True

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                createDB테이블 = False
                Exit Function
            End If

            cls데이터테이블.initFirst()

            setodbcCmd(cmd, dr)

            Dim strSQL As String = "CREATE TABLE " & TBLNAME_디어몰상점
            strSQL = strSQL & "("
            ' MySQL takes AUTO_INCREMENT, while the other branch uses the IDENTITY(1,1) syntax of
            ' SQL Server.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID              INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID              INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            strSQL = strSQL & "상점명              varchar(32) not NULL default '',"
            strSQL = strSQL & "아이디              varchar(32) not NULL default '',"
            strSQL = strSQL & "암호                varchar(32) not NULL default '',"
            strSQL = strSQL & "상점URL             varchar(255) NULL,"
            strSQL = strSQL & "매출자료URL         varchar(255) NULL,"
            strSQL = strSQL & "상품목록URL         varchar(255) NULL,"
            strSQL = strSQL & "등록일시            datetime null,"
            strSQL = strSQL & "등록자              varchar(32) null,"
            strSQL = strSQL & "수정일시            datetime null,"
            strSQL = strSQL & "수정자              varchar(32) null,"
            strSQL = strSQL & "사용여부            CHAR(1) NULL DEFAULT 'Y',"
            ' 상점명 is the primary key and ID is only unique, which is why every lookup and update
            ' in this class matches on 상점명.
            strSQL = strSQL & "constraint p1_디어몰상점 primary key (상점명),"
            strSQL = strSQL & "constraint u1_디어몰상점 unique (ID)"
            ' g_strCHARSET is appended after the closing parenthesis as a table option.
            strSQL = strSQL & ") " & g_strCHARSET

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

        Catch e As Exception
        End Try

        ' Runs on both the normal and the exception path, since the catch block is empty.
        resetodbcCmd(cmd, dr)

    End Function

    ''' <summary>
    ''' Passes each field through EStr with the width its column has in createDB테이블: 32 for names
    ''' and ids, 255 for URLs, 1 for 사용여부.
    ''' </summary>
    Sub validate레코드()
        상점명 = EStr(상점명, 32)
        아이디 = EStr(아이디, 32)
        암호 = EStr(암호, 32)
        상점URL = EStr(상점URL, 255)
        매출자료URL = EStr(매출자료URL, 255)
        상품목록URL = EStr(상품목록URL, 255)
        등록자 = EStr(등록자, 32)
        수정자 = EStr(수정자, 32)
        사용여부 = EStr(사용여부, 1)
    End Sub

    ''' <summary>
    ''' In 추가 mode an existing 상점명 either raises an error or returns True with nothing written,
    ''' depending on b중복오류표시. In any other mode the method inserts when the name is missing and
    ''' updates when it exists. Returns False on any error, after disErrMsg has shown it.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim success As Boolean = False
        Dim isNEW As Boolean = False
        Dim strSQL As String

        Try
            validate레코드()

            setodbcCmd(cmd, dr)


            ' Checks whether a row with this 상점명 already exists; the reader is closed before the
            ' same command is reused for the write.
            strSQL = "SELECT * FROM " & TBLNAME_디어몰상점
            strSQL = strSQL & " WHERE 상점명=?"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상점명", 상점명)
            dr = cmd.ExecuteReader
            isNEW = True

            If dr.HasRows Then
                isNEW = False
            End If
            dr.Close()

            If str기록방법 = cls기록종류.추가 And Not isNEW Then
                If b중복오류표시 Then
                    ' Caught by this method's own Catch, so the caller sees the message through
                    ' disErrMsg and a False result, not an exception.
                    Throw New System.Exception("상점명 [" & 상점명 & "]이 이미 존재하여" & vbCrLf & "같은 상점을 추가할 수 없습니다")
                Else
                    success = True
                    ' Skips the write but still releases the command at Exit_Function.
                    GoTo Exit_Function
                End If
            End If

            ' The registration stamp is set on the fields as well as written, so the object
            ' matches the new row.
            If isNEW = True Then
                등록일시 = System.DateTime.Now
                등록자 = g_작업환경.작업자아이디

                strSQL = "INSERT INTO " & TBLNAME_디어몰상점
                strSQL = strSQL & "("
                strSQL = strSQL & " 상점명, 아이디, 암호"
                strSQL = strSQL & ", 상점URL, 매출자료URL, 상품목록URL"
                strSQL = strSQL & ", 등록일시, 등록자, 사용여부"
                strSQL = strSQL & ")"

                strSQL = strSQL & " VALUES ("
                strSQL = strSQL & " ?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                ' Embedded as text, not as a parameter: format "u" gives yyyy-MM-dd HH:mm:ssZ, the
                ' Replace drops the trailing Z, and DATE_QT quotes the result.
                strSQL = strSQL & "," & DATE_QT & 등록일시.ToString("u").Replace("Z", "") & DATE_QT
                strSQL = strSQL & ",?"
                ' New rows always start active; the 사용여부 field is not sent.
                strSQL = strSQL & ", 'Y'"
                strSQL = strSQL & ")"

                ' ODBC placeholders are positional, so parameters must be added in the order of
                ' the ? marks; the @ names are not used for matching.
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@상점명", 상점명)
                cmd.Parameters.AddWithValue("@아이디", 아이디)
                cmd.Parameters.AddWithValue("@암호", 암호)
                cmd.Parameters.AddWithValue("@상점URL", 상점URL)
                cmd.Parameters.AddWithValue("@매출자료URL", 매출자료URL)
                cmd.Parameters.AddWithValue("@상품목록URL", 상품목록URL)
                cmd.Parameters.AddWithValue("@등록자", 등록자)
            Else
                수정일시 = System.DateTime.Now
                수정자 = g_작업환경.작업자아이디

                ' The update leaves 사용여부, 등록일시 and 등록자 unchanged; 사용여부 is changed only through
                ' update사용여부.
                strSQL = "UPDATE " & TBLNAME_디어몰상점
                strSQL = strSQL & " SET"

                strSQL = strSQL & " 아이디=?"
                strSQL = strSQL & ",암호=?"
                strSQL = strSQL & ",상점URL=?"
                strSQL = strSQL & ",매출자료URL=?"
                strSQL = strSQL & ",상품목록URL=?"
                strSQL = strSQL & ",수정일시=" & DATE_QT & 수정일시.ToString("u").Replace("Z", "") & DATE_QT
                strSQL = strSQL & ",수정자=?"
                strSQL = strSQL & " WHERE 상점명=?"

                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@아이디", 아이디)
                cmd.Parameters.AddWithValue("@암호", 암호)
                cmd.Parameters.AddWithValue("@상점URL", 상점URL)
                cmd.Parameters.AddWithValue("@매출자료URL", 매출자료URL)
                cmd.Parameters.AddWithValue("@상품목록URL", 상품목록URL)
                cmd.Parameters.AddWithValue("@수정자", 수정자)
                ' Added last because the WHERE placeholder comes after all the SET placeholders.
                cmd.Parameters.AddWithValue("@상점명", 상점명)
            End If

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            success = True

        Catch e As Exception
            success = False
            resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
        End Try

Exit_Function:
        resetodbcCmd(cmd, dr)

        write레코드 = success
    End Function

    ''' <summary>
    ''' Fills the active sheet with one row per matching store; passing sb1 shows a progress bar on
    ''' it. Returns True only when the load completes.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FpSpread, Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        loadSpread = False
        Dim da As New OdbcDataAdapter
        Dim cmd As OdbcCommand
        Dim row As DataRow
        Dim dt As New DataTable
        Dim b_show_progress As Boolean = False
        If sb1 IsNot Nothing Then
            b_show_progress = True
        End If

        Dim pgBar1 As ProgressBar
        If b_show_progress = True Then
            pgBar1 = cls공통.newProgressBar(Nothing)
            pgBar1.Parent = sb1
            pgBar1.Visible = True
        End If

        Dim dr As OdbcDataReader

        Try
            Dim i_row As Integer
            Dim strValue As String
            Dim i_col As Integer
            Dim strSQL As String
            Dim 검색절 As String
            Dim strKey As String
            Dim strSubSQL As String
            Dim n_fld As Integer
            Dim n_row As Integer
            Dim i_fld As Integer

            With spread.ActiveSheet
                ' Clears the sheet before the query so a failed load leaves it empty, not showing
                ' stale rows.
                .RowCount = 0
            End With
            검색결과_n자료개수 = 0

            setodbcCmd(cmd, dr)

            strSQL = "SELECT * FROM " & TBLNAME_디어몰상점

            '-- KEY 조건 만들기
            검색절 = ""

            ' The term is matched as a substring of either 상점명 or 아이디; for the term abc both
            ' parameters become %abc%.
            If 검색조건_검색어 <> "" Then
                strKey = 검색조건_검색어
                If 검색절 <> "" Then
                    검색절 = 검색절 & " AND "
                End If
                검색절 = 검색절 & "(상점명 like ?" & _
                                " OR 아이디 LIKE ?" & _
                                ")"
            End If

            '-- SQL 문 만들기
            If 검색절 <> "" Then
                strSQL = strSQL & " WHERE " & 검색절
            End If

            ' Wraps the filtered query as a derived table A, so the outer SELECT A.* returns the
            ' same rows.
            strSubSQL = strSQL
            strSQL = "SELECT A.*"
            strSQL = strSQL & " FROM (" & strSubSQL & ") A"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            ' Same condition as the clause above, so two parameters exist exactly when the
            ' statement has two placeholders.
            If 검색조건_검색어 <> "" Then
                cmd.Parameters.AddWithValue("@상점명", "%" & strKey & "%")
                cmd.Parameters.AddWithValue("@아이디", "%" & strKey & "%")
            End If

            da.SelectCommand = cmd
            dt.Clear()
            da.Fill(dt)

            n_fld = COL_LIST.COUNT

            n_row = dt.Rows.Count

            With spread.ActiveSheet

                .RowCount = n_row

                i_row = 0
                ' Despite its name, i_fld indexes data rows here, not fields.
                For i_fld = 0 To n_row - 1
                    row = dt.Rows(i_fld)

                    If b_show_progress = True Then
                        ' Updates the bar only when the rounded percentage is a multiple of 10;
                        ' with 20 rows, row 2 gives 10 and is shown, while row 3 gives 15 and is
                        ' skipped.
                        If CInt(i_fld / n_row * 100) Mod 10 = 0 Then
                            pgBar1.Value = CInt(i_fld / n_row * 100)
                        End If
                    End If

                    If i_row >= .RowCount Then
                        .AddRows(i_row, 1)
                    End If


                    For i_col = 0 To n_fld - 1
                        strValue = ""
                        Select Case i_col
                            Case COL_LIST.사용여부
                                ' The usage column is set as the formula text True or False; a
                                ' null or any value other than Y/y becomes False.
                                strValue = cls공통.checknull(row(strFieldList(i_col)), "S")
                                If strValue.ToUpper = "Y" Then
                                    strValue = "True"
                                Else
                                    strValue = "False"
                                End If
                                .SetFormula(i_row, i_col, strValue)
                            Case Else
                                ' An empty field name (the 수정여부 column) leaves the cell blank
                                ' without reading the row.
                                If strFieldList(i_col) <> "" Then
                                    strValue = cls공통.checknull(row(strFieldList(i_col)), "S")
                                End If
                                .Cells(i_row, i_col).Text = strValue
                        End Select
                    Next
                    i_row = i_row + 1

                Next

            End With

            검색결과_n자료개수 = n_row

            loadSpread = True

        Catch e As Exception
            resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
        End Try

        resetodbcCmd(cmd, dr)

        ' Hides the bar whether or not the load succeeded.
        If b_show_progress = True Then
            pgBar1.Visible = False
            sb1.Refresh()
        End If

    End Function

    ''' <summary>
    ''' Writes only the login pair for the row named by 상점명, without EStr and without touching 수정일시
    ''' or 수정자. An unmatched name still returns True, because ExecuteNonQuery does not raise when no
    ''' row changes.
    ''' </summary>
    Public Function update아이디및암호() As Boolean
        Dim success As Boolean = False
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            setodbcCmd(cmd, dr)

            Dim strSQL As String

            strSQL = "UPDATE " & TBLNAME_디어몰상점
            strSQL = strSQL & " SET 아이디=?"
            strSQL = strSQL & ", 암호=?"
            strSQL = strSQL & " WHERE 상점명=?"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@아이디", 아이디)
            cmd.Parameters.AddWithValue("@암호", 암호)
            cmd.Parameters.AddWithValue("@상점명", 상점명)
            cmd.ExecuteNonQuery()

            success = True

        Catch e As Exception
            success = False
            resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
        End Try

        resetodbcCmd(cmd, dr)

        update아이디및암호 = success
    End Function

    ''' <summary>
    ''' Stores the argument, not the 사용여부 field, which keeps its old value after the call.
    ''' </summary>
    Public Function update사용여부(ByVal str사용여부 As String) As Boolean
        Dim success As Boolean = False
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            setodbcCmd(cmd, dr)

            Dim strSQL As String

            strSQL = "UPDATE " & TBLNAME_디어몰상점
            strSQL = strSQL & " SET 사용여부=?"
            strSQL = strSQL & " WHERE 상점명=?"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@사용여부", str사용여부)
            cmd.Parameters.AddWithValue("@상점명", 상점명)
            cmd.ExecuteNonQuery()

            success = True

        Catch e As Exception
            success = False
            resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
        End Try

        resetodbcCmd(cmd, dr)

        update사용여부 = success
    End Function

    ''' <summary>
    ''' Rewrites only 상점URL for the row named by 상점명; like the other single-column updates it skips
    ''' EStr and the modification stamp.
    ''' </summary>
    Public Function update상점URL() As Boolean
        Dim success As Boolean = False
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            setodbcCmd(cmd, dr)

            Dim strSQL As String

            strSQL = "UPDATE " & TBLNAME_디어몰상점
            strSQL = strSQL & " SET 상점URL=?"
            strSQL = strSQL & " WHERE 상점명=?"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상점URL", 상점URL)
            cmd.Parameters.AddWithValue("@상점명", 상점명)
            cmd.ExecuteNonQuery()

            success = True

        Catch e As Exception
            success = False
            resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
        End Try

        resetodbcCmd(cmd, dr)

        update상점URL = success
    End Function

    ''' <summary>
    ''' Rewrites only 매출자료URL for the row named by 상점명.
    ''' </summary>
    Public Function update매출자료URL() As Boolean
        Dim success As Boolean = False
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            setodbcCmd(cmd, dr)

            Dim strSQL As String

            strSQL = "UPDATE " & TBLNAME_디어몰상점
            strSQL = strSQL & " SET 매출자료URL=?"
            strSQL = strSQL & " WHERE 상점명=?"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@매출자료URL", 매출자료URL)
            cmd.Parameters.AddWithValue("@상점명", 상점명)
            cmd.ExecuteNonQuery()

            success = True

        Catch e As Exception
            success = False
            resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
        End Try

        resetodbcCmd(cmd, dr)

        update매출자료URL = success
    End Function

    ''' <summary>
    ''' Rewrites only 상품목록URL for the row named by 상점명.
    ''' </summary>
    Public Function update상품목록URL() As Boolean
        Dim success As Boolean = False
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            setodbcCmd(cmd, dr)

            Dim strSQL As String

            strSQL = "UPDATE " & TBLNAME_디어몰상점
            strSQL = strSQL & " SET 상품목록URL=?"
            strSQL = strSQL & " WHERE 상점명=?"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상품목록URL", 상품목록URL)
            cmd.Parameters.AddWithValue("@상점명", 상점명)
            cmd.ExecuteNonQuery()

            success = True

        Catch e As Exception
            success = False
            resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
        End Try

        resetodbcCmd(cmd, dr)

        update상품목록URL = success
    End Function

    ''' <summary>
    ''' An empty argument looks up the current 상점명. When no row matches, the fields keep their
    ''' previous values and the result is still True, so True shows only that the query ran.
    ''' </summary>
    Public Function read레코드(Optional ByVal str상점명 As String = "") As Boolean
        Dim success As Boolean
        success = False
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        Try
            If str상점명 = "" Then
                str상점명 = 상점명
            End If

            setodbcCmd(cmd, dr)

            Dim strSQL As String
            Dim strTime As String

            strSQL = "SELECT * FROM " & TBLNAME_디어몰상점
            strSQL = strSQL & " WHERE 상점명=?"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상점명", str상점명)
            dr = cmd.ExecuteReader

            If dr.HasRows Then
                dr.Read()

                ID = CLng(cls공통.checknull(dr("ID"), "L"))
                상점명 = cls공통.checknull(dr("상점명"), "S")
                아이디 = cls공통.checknull(dr("아이디"), "S")
                암호 = cls공통.checknull(dr("암호"), "S")
                상점URL = cls공통.checknull(dr("상점URL"), "S")
                매출자료URL = cls공통.checknull(dr("매출자료URL"), "S")
                상품목록URL = cls공통.checknull(dr("상품목록URL"), "S")

                ' A null registration time becomes 0001-01-01 so DateTime.Parse always has a date
                ' to read.
                strTime = cls공통.checknull(dr("등록일시"), "S")
                If strTime = "" Then
                    strTime = "0001-01-01"
                End If
                등록일시 = DateTime.Parse(strTime)

                등록자 = cls공통.checknull(dr("등록자"), "S")

                ' A null modification time gets the same 0001-01-01 placeholder.
                strTime = cls공통.checknull(dr("수정일시"), "S")
                If strTime = "" Then
                    strTime = "0001-01-01"
                End If
                수정일시 = DateTime.Parse(strTime)

                수정자 = cls공통.checknull(dr("수정자"), "S")
                사용여부 = cls공통.checknull(dr("사용여부"), "S")
            End If

            dr.Close()

            success = True
        Catch e As Exception
            success = False
            resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
        End Try

        resetodbcCmd(cmd, dr)

        read레코드 = success
    End Function

    ''' <summary>
    ''' Appends active store names in name order without clearing the combo box first. Unlike the
    ''' instance methods, it reports failure by raising a new exception that carries the original's
    ''' text, rather than showing a message.
    ''' </summary>
    Public Shared Function load목록(ByRef cb As ComboBox) As Boolean
        Dim success As Boolean = False
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            setodbcCmd(cmd, dr)

            Dim strSQL As String

            strSQL = "SELECT * FROM " & TBLNAME_디어몰상점
            strSQL = strSQL & " WHERE 사용여부='Y'"
            strSQL = strSQL & " ORDER BY 상점명"

            cmd.CommandText = strSQL
            dr = cmd.ExecuteReader

            While dr.Read
                cb.Items.Add(cls공통.checknull(dr("상점명"), "S"))
            End While
            dr.Close()

            success = True
        Catch e As Exception
            success = False
            resetodbcCmd(cmd, dr)
            Throw New System.Exception(e.ToString)
        End Try

        resetodbcCmd(cmd, dr)

        load목록 = success
    End Function

End Class
