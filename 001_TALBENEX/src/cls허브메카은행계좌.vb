''' <summary>
''' Maps one row of the bank-account table, keyed by 사업장코드, 은행명 and 계좌번호, onto public fields and
''' moves those fields to and from the database over ODBC with positional "?" parameters. A caller
''' sets the three key fields and then calls read레코드 to fill 매핑여부 and the 만상_ fields, write레코드 to
''' insert or update, or update만상계좌정보 to also save 매핑여부. createDB테이블 builds the table with DDL
''' chosen by database kind. loadSpread fills a grid sheet from a join with the credit-card table,
''' filtered by 검색조건_사업장코드, and stores the row count in 검색결과_n자료개수. Each instance DB method opens
''' its command with setodbcCmd, releases it with resetodbcCmd, and on an exception shows the error
''' and returns False instead of throwing.
''' </summary>
Public Class cls허브메카은행계좌
    ''' <summary>
    ''' Screen id handed to Common.disErrMsg whenever a DB method reports an error.
    ''' </summary>
    Public scrid As String
    Public Const clsName As String = "허브메카은행계좌"
    Public Shared TBLNAME_허브메카은행계좌 As String = "허브메카은행계좌"

    ''' <summary>
    ''' Filled only by read레코드; the column is identity or auto-increment, so neither INSERT nor
    ''' UPDATE ever sends it.
    ''' </summary>
    Public ID As Integer
    ''' <summary>
    ''' These three together are the table's primary key and form the WHERE clause of every
    ''' per-record query.
    ''' </summary>
    Public 사업장코드, 은행명, 계좌번호 As String
    ''' <summary>
    ''' Defaults to "N" like the column; only update만상계좌정보 writes it, while an INSERT from write레코드
    ''' leaves it to the column default.
    ''' </summary>
    Public 매핑여부 As String
    Public 만상_은행코드, 만상_개설번호, 만상_계좌번호, 만상_은행명, 만상_계좌명 As String

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initKey()
        initData()
    End Sub
    Public Sub initKey()
        ID = 0
        사업장코드 = ""
        은행명 = ""
        계좌번호 = ""
    End Sub
    ''' <summary>
    ''' Resets only non-key fields, so read레코드 can clear stale values while keeping the key it
    ''' searches by; ID is left untouched here.
    ''' </summary>
    Public Sub initData()
        매핑여부 = "N"
        만상_은행코드 = ""
        만상_개설번호 = ""
        만상_계좌번호 = ""
        만상_은행명 = ""
        만상_계좌명 = ""
    End Sub

    '---------------------------------------------------------------------
    ' DB 관련 
    '---------------------------------------------------------------------
    Private Shared Sub setParams(ByVal cmd As Odbc.OdbcCommand, ByVal ParamArray values() As String)
        ' Clearing matters because write레코드 reuses one command for the SELECT and then the INSERT
        ' or UPDATE; ODBC parameters are positional, so the values must come in the same order as
        ' the "?" marks.
        cmd.Parameters.Clear()
        For Each value As String In values
            ' A Nothing field, for example an unset 만상_계좌명, is sent as an empty string rather than
            ' NULL.
            cmd.Parameters.AddWithValue("?", If(value, ""))
        Next
    End Sub
    '//DB 테이블생성
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim okay As Boolean = True
        Dim strQuery As String
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Try
            ' When g_canDoQuery refuses, the user is told to retry and the database is not
            ' touched.
            If (g_canDoQuery(scrid) = False) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Return False
            End If
            cls데이터테이블.initFirst()
            setodbcCmd(cmd, dr)
            strQuery = "CREATE TABLE " & TBLNAME_허브메카은행계좌
            strQuery = strQuery & "("
            ' "MYSQL" gets AUTO_INCREMENT; any other DB종류 value gets the IDENTITY(1,1) syntax.
            If (g_작업환경.DB종류 = "MYSQL") Then
                strQuery = strQuery & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery = strQuery & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            ' The current 사업장코드 is concatenated into the DDL, so it becomes the column default as
            ' of table creation.
            strQuery = strQuery & "사업장코드         varchar(10) NOT NULL DEFAULT '" & g_작업환경.사업장코드 & "' ,"
            strQuery = strQuery & "은행명          varchar(64) not NULL default '',"
            strQuery = strQuery & "계좌번호        varchar(32) not NULL default '',"

            strQuery = strQuery & "매핑여부        char(1) NULL default 'N' ,"

            strQuery = strQuery & "만상_은행코드   char(2) NULL ,"
            strQuery = strQuery & "만상_개설번호   char(2) NULL ,"
            strQuery = strQuery & "만상_계좌번호   varchar(50) NULL ,"
            strQuery = strQuery & "만상_은행명     varchar(50) NULL ,"
            strQuery = strQuery & "만상_계좌명     varchar(255) NULL ,"

            ' The primary key rejects a second row with the same 사업장코드, 은행명 and 계좌번호; ID is only
            ' kept unique.
            strQuery = strQuery & "constraint p1_허브메카은행계좌 primary key (사업장코드, 은행명, 계좌번호),"
            strQuery = strQuery & "constraint u1_허브메카은행계좌 unique (id)"
            strQuery = strQuery & ") " & g_strCHARSET

            cmd.CommandText = strQuery
            ' The empty Catch leaves okay True, so every path past the g_canDoQuery check returns
            ' True, including when the table already exists.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        resetodbcCmd(cmd, dr)
        Return okay
    End Function
    '//DB 레코드 insert,update,delete
    Public Function write레코드(ByVal str기록방법 As String, _
                        Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        Dim bReturn As Boolean = False
        Dim strQuery As String
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim bExist As Boolean = False
        Try
            setodbcCmd(cmd, dr)
            strQuery = "SELECT * FROM " & TBLNAME_허브메카은행계좌
            strQuery = strQuery & " WHERE 사업장코드=?"
            strQuery = strQuery & " and 은행명=?"
            strQuery = strQuery & " AND 계좌번호=?"

            cmd.CommandText = strQuery
            setParams(cmd, Me.사업장코드, Me.은행명, Me.계좌번호)
            ' bExist is set True when no matching row exists and False when one does; below, True
            ' leads to INSERT and False to UPDATE.
            dr = cmd.ExecuteReader
            bExist = True
            If (dr.HasRows) Then
                bExist = False
            End If
            dr.Close()
            ' For 추가 with a matching row, b중복오류표시 True throws into the Catch (message shown, False
            ' returned); False returns True without writing anything.
            If (str기록방법 = cls기록종류.추가 And bExist = False) Then
                If (b중복오류표시 = True) Then
                    Throw New Exception("은행계좌 [은행명='" & Me.은행명 & "', 계좌번호='" & Me.계좌번호 & "']이" & _
                                        "이미 존재하여 은행계좌를 추가할 수 없습니다")
                Else
                    bReturn = True
                    ' Exit Try skips the write and goes straight to resetodbcCmd and the return.
                    Exit Try
                End If
            End If
            ' Outside the 추가 duplicate case, only whether the row exists decides: a missing row is
            ' inserted and an existing one updated, whatever str기록방법 holds.
            If (bExist = True) Then
                ' ID and 매핑여부 are omitted, so they take the identity value and the column default
                ' 'N'.
                strQuery = "INSERT INTO " & TBLNAME_허브메카은행계좌
                strQuery = strQuery & "(사업장코드, 은행명, 계좌번호, 만상_은행코드, 만상_개설번호, 만상_계좌번호"
                strQuery = strQuery & ", 만상_은행명, 만상_계좌명"
                strQuery = strQuery & ")"
                strQuery = strQuery & " VALUES ("
                strQuery = strQuery & " ?"
                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"

                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"

                strQuery = strQuery & ")"
                setParams(cmd, Me.사업장코드, Me.은행명, Me.계좌번호, _
                          Me.만상_은행코드, Me.만상_개설번호, Me.만상_계좌번호, Me.만상_은행명, Me.만상_계좌명)

            Else
                ' Only the five 만상_ columns change; the key and 매핑여부 keep their stored values.
                strQuery = "UPDATE " & TBLNAME_허브메카은행계좌
                strQuery = strQuery & " SET "
                strQuery = strQuery & "  만상_은행코드=?"
                strQuery = strQuery & ", 만상_개설번호=?"
                strQuery = strQuery & ", 만상_계좌번호=?"
                strQuery = strQuery & ", 만상_은행명=?"
                strQuery = strQuery & ", 만상_계좌명=?"


                strQuery = strQuery & " WHERE 사업장코드=?"
                strQuery = strQuery & " and 은행명=?"
                strQuery = strQuery & " AND 계좌번호=?"
                ' Five SET values first, then the three key values, matching the order of the "?"
                ' marks.
                setParams(cmd, Me.만상_은행코드, Me.만상_개설번호, Me.만상_계좌번호, Me.만상_은행명, Me.만상_계좌명, _
                          Me.사업장코드, Me.은행명, Me.계좌번호)
            End If
            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()
            bReturn = True
        Catch ex As Exception
            resetodbcCmd(cmd, dr)
            bReturn = False
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function
    ''' <summary>
    ''' Unlike write레코드 there is no existence check: when no row matches the key, nothing changes
    ''' and True is still returned.
    ''' </summary>
    Public Function update만상계좌정보() As Boolean
        Dim bReturn As Boolean = False
        Dim bExist As Boolean = False
        Dim strQuery As String
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            setodbcCmd(cmd, dr)
            strQuery = "UPDATE " & TBLNAME_허브메카은행계좌
            strQuery = strQuery & " SET "
            strQuery = strQuery & "  매핑여부=?"
            strQuery = strQuery & ", 만상_은행코드=?"
            strQuery = strQuery & ", 만상_개설번호=?"
            strQuery = strQuery & ", 만상_계좌번호=?"
            strQuery = strQuery & ", 만상_은행명=?"
            strQuery = strQuery & ", 만상_계좌명=?"

            strQuery = strQuery & " WHERE 사업장코드=?"
            strQuery = strQuery & " and 은행명=?"
            strQuery = strQuery & " AND 계좌번호=?"
            cmd.CommandText = strQuery
            ' Six SET values, 매핑여부 first, then the three key values for the WHERE clause.
            setParams(cmd, Me.매핑여부, Me.만상_은행코드, Me.만상_개설번호, Me.만상_계좌번호, Me.만상_은행명, Me.만상_계좌명, _
                      Me.사업장코드, Me.은행명, Me.계좌번호)
            cmd.ExecuteNonQuery()
            bReturn = True
        Catch ex As Exception
            resetodbcCmd(cmd, dr)
            bReturn = False
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function
    '//DB레코드 read
    Public Function read레코드() As Boolean
        Dim bReturn As Boolean = False
        Dim bExist As Boolean = False
        Dim strQuery As String
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            ' Clearing data first means a key with no row leaves default data ("N" and empty
            ' strings) while still returning True; ID keeps its previous value.
            initData()
            setodbcCmd(cmd, dr)
            strQuery = "SELECT * FROM " & TBLNAME_허브메카은행계좌
            strQuery = strQuery & " WHERE 사업장코드=?"
            strQuery = strQuery & " and 은행명=?"
            strQuery = strQuery & " AND 계좌번호=?"

            cmd.CommandText = strQuery
            setParams(cmd, Me.사업장코드, Me.은행명, Me.계좌번호)

            dr = cmd.ExecuteReader()
            If (dr.HasRows = True) Then
                ' Only the first row is read; the primary key allows at most one match.
                dr.Read()
                ' checknull with "L" yields a long that CLng converts before the narrowing store
                ' into the Integer ID.
                Me.ID = CLng(checknull(dr("id"), "L"))

                Me.매핑여부 = checknull(dr("매핑여부"), "S")
                Me.만상_은행코드 = checknull(dr("만상_은행코드"), "S")
                Me.만상_개설번호 = checknull(dr("만상_개설번호"), "S")
                Me.만상_계좌번호 = checknull(dr("만상_계좌번호"), "S")
                Me.만상_은행명 = checknull(dr("만상_은행명"), "S")
                Me.만상_계좌명 = checknull(dr("만상_계좌명"), "S")

            End If
            dr.Close()
            bReturn = True
        Catch ex As Exception
            resetodbcCmd(cmd, dr)
            bReturn = False
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim bReturn As Boolean = False
        Dim da As Odbc.OdbcDataAdapter = New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim dr As DataRow
        Dim ds As DataTable = New DataTable
        Dim rs As Odbc.OdbcDataReader
        Dim str쿼리 As String
        Dim n_size As Integer
        Dim strData As String
        Dim i, ii As Integer
        Dim m_pagesize As Integer
        Try
            setodbcCmd(cmd, rs)
            검색결과_n자료개수 = 0
            With spread
                '자료를 읽어 리스트에 넣음
                .ActiveSheet.RowCount = 0
                ' The LEFT JOIN pairs an account's 은행명 with a card's 카드명 in the same 사업장, exposing
                ' that card row's flag as 카드_매핑여부; it is NULL when no such card exists.
                str쿼리 = "SELECT A.*, B.매핑여부 AS 카드_매핑여부 FROM " & TBLNAME_허브메카은행계좌 & " A"
                str쿼리 = str쿼리 & " LEFT JOIN " & cls허브메카신용카드.TBLNAME_허브메카신용카드 & " B"
                str쿼리 = str쿼리 & "    ON A.사업장코드=B.사업장코드 and A.은행명=B.카드명"
                ' A blank or whitespace-only filter lists every 사업장; setParams with no values just
                ' clears the parameter list.
                If (Trim(검색조건_사업장코드) <> "") Then
                    str쿼리 = str쿼리 & " WHERE A.사업장코드=?"
                    setParams(cmd, 검색조건_사업장코드)
                Else
                    setParams(cmd)
                End If
                str쿼리 = str쿼리 & " ORDER BY A.사업장코드, A.은행명, A.계좌번호"


                cmd.CommandText = str쿼리
                da.SelectCommand = cmd
                ds.Clear()
                ' Fill runs cmd as the adapter's SelectCommand, with the parameters set above.
                da.Fill(ds)
                n_size = ds.Rows.Count
                검색결과_n자료개수 = n_size
                With .ActiveSheet
                    .RowCount = n_size
                    m_pagesize = 0
                    For i = 0 To n_size - 1
                        dr = ds.Rows.Item(i)
                        If (m_pagesize >= .RowCount) Then
                            .AddRows(m_pagesize, 1)
                        End If
                        ' Accounts whose same-named card row is mapped are locked against editing
                        ' and shown grey.
                        If (checknull(dr("카드_매핑여부"), "S").ToUpper = "Y") Then
                            .Rows(m_pagesize).Locked = True
                            .Rows(m_pagesize).BackColor = Color.LightGray
                        End If
                        ' ii indexes strFieldList and COL_LIST in parallel; column 9 (수정여부) has an
                        ' empty field name and is always written as "".
                        For ii = 0 To 9
                            strData = ""
                            Select Case ii
                                ' The checkbox is "True" when either the account or its card
                                ' counterpart is mapped, for example 매핑여부 'N' with 카드_매핑여부 'Y'
                                ' gives "True".
                                Case COL_LIST.매핑여부
                                    strData = Trim(checknull(dr(strFieldList(ii)), "S"))
                                    If (strData.ToUpper = "Y") Then
                                        strData = "True"
                                    Else
                                        strData = "False"
                                        If (checknull(dr("카드_매핑여부"), "S").ToUpper = "Y") Then
                                            strData = "True"
                                        End If
                                    End If
                                    .Cells(m_pagesize, ii).Formula = strData
                                ' Joins five fields with "=", for example 만상_계좌번호 "123", 계좌명 "A",
                                ' 은행명 "B", 은행코드 "01", 개설번호 "02" gives "123=A=B=01=02"; it stays
                                ' empty when 만상_계좌번호 is blank.
                                Case COL_LIST.만상_계좌
                                    strData = ""
                                    If (Trim(checknull(dr("만상_계좌번호"), "S")) <> "") Then
                                        strData = Trim(checknull(dr("만상_계좌번호"), "S")) & _
                                                  "=" & _
                                                    Trim(checknull(dr("만상_계좌명"), "S")) & _
                                                  "=" & _
                                                    Trim(checknull(dr("만상_은행명"), "S")) & _
                                                  "=" & _
                                                    Trim(checknull(dr("만상_은행코드"), "S")) & _
                                                  "=" & _
                                                    Trim(checknull(dr("만상_개설번호"), "S"))
                                    End If
                                    .Cells(m_pagesize, ii).Text = strData
                                Case Else
                                    If (strFieldList(ii) <> "") Then
                                        strData = checknull(dr(strFieldList(ii)), "S")
                                    End If
                                    .Cells(m_pagesize, ii).Text = strData
                            End Select
                        Next
                        m_pagesize = m_pagesize + 1
                    Next
                End With
                ds.Clear()
            End With
            bReturn = True
        Catch ex As Exception
            resetodbcCmd(cmd, rs)
            bReturn = False
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, rs)
        Return bReturn
    End Function

    ''' <summary>
    ''' Order must match COL_LIST; "만상_계좌" is never read as a column because its own Case builds it,
    ''' and the final "" marks the 수정여부 column.
    ''' </summary>
    Private strFieldList() As String = {"은행명", "계좌번호", "매핑여부", "만상_계좌", _
                                        "만상_은행코드", "만상_개설번호", _
                                        "만상_계좌번호", "만상_은행명", "만상_계좌명", ""}

    ''' <summary>
    ''' Initialised per instance from the current work environment, so loadSpread lists only that
    ''' 사업장 unless a caller changes or blanks it.
    ''' </summary>
    Public 검색조건_사업장코드 As String = g_작업환경.사업장코드
    Public 검색결과_n자료개수 As Integer      '검색결과로 조회된 자료수

    ''' <summary>
    ''' Each member's value, 0 through 9, is the sheet column index it names; COUNT equals 10, the
    ''' number of columns.
    ''' </summary>
    Public Enum COL_LIST
        은행명
        계좌번호
        매핑여부
        만상_계좌
        만상_은행코드
        만상_개설번호
        만상_계좌번호
        만상_은행명
        만상_계좌명
        수정여부
        COUNT
    End Enum
End Class
