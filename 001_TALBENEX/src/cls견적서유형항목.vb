' Maps one row of the 견적서유형항목 table onto public fields, moves it to and from the database over
' ODBC, and fills a FarPoint spread with the table's rows. The constructor resets the fields
' through initKey and initData. read레코드 fills them by ID, and write레코드 inserts or updates from
' them after validateFieldValue has run. createTable, read레코드 and write레코드 first ask
' DatabaseManager.g_canDoQuery. All four database methods borrow a command and reader through
' setodbcCmd and return them through resetodbcCmd on both success and failure. loadSpread유형항목
' relies on COL_LIST_유형항목 and strFieldList listing the columns in the same order.
Imports TALBENEX.cls공통
Imports System.Data.Odbc
Imports FarPoint.Win.Spread

Public Class cls견적서유형항목

#Region "Table Info"

    Public Const clsName As String = "견적서유형항목"

    ''' <summary>
    ''' Widths paired with fields in validateFieldValue; those used there match the sizes declared
    ''' in createTable: 10 for 사업장코드, 32 for the user and category columns, 1 for the flags.
    ''' </summary>
    Public Const LEN_사업장코드 As Integer = 10
    Public Const LEN_유형명칭 As Integer = 128
    Public Const LEN_품목분류코드 As Integer = 32
    Public Const LEN_사용여부 As Integer = 1
    Public Const LEN_등록자 As Integer = 32
    Public Const LEN_수정자 As Integer = 32
    Public Const LEN_폐기여부 As Integer = 1
    Public Const LEN_폐기자 As Integer = 32

#End Region

    '----- common properties -----
    Public scrid As String              ' 화면 ID


    '----- table entity -----
    Public ID As Int32
    Public 사업장코드 As String
    Public 유형번호 As Int32
    Public 품목분류코드 As String
    Public 정렬순서 As Int32
    Public 사용여부 As String
    Public 등록일자 As DateTime
    Public 등록자 As String
    Public 수정일자 As DateTime
    Public 수정자 As String
    Public 폐기여부 As String
    Public 폐기일자 As DateTime
    Public 폐기자 As String

    '-----------------------------

    Public Sub New(Optional ByVal scr_id As String = "")
        ' Stored first because createTable, read레코드 and write레코드 pass it to
        ' DatabaseManager.g_canDoQuery.
        scrid = scr_id

        initKey()
        initData()
    End Sub

    ''' <summary>
    ''' Resets the identifying fields. ID 0 makes read레코드 throw, and 유형번호 0 makes write레코드 return
    ''' False without writing.
    ''' </summary>
    Public Sub initKey()
        Me.ID = 0

        Me.사업장코드 = ""

        Me.유형번호 = 0
        Me.품목분류코드 = ""
    End Sub

    Public Sub initData()
        Me.정렬순서 = 0
        Me.사용여부 = "Y"

        ' 0001-01-01 is DateTime.MinValue and marks an unset date; read레코드 uses the same value
        ' when a date column comes back empty.
        Me.등록일자 = Date.Parse("0001-01-01")
        Me.등록자 = ""
        Me.수정일자 = Date.Parse("0001-01-01")
        Me.수정자 = ""
        Me.폐기여부 = "N"
        Me.폐기일자 = Date.Parse("0001-01-01")
        Me.폐기자 = ""
    End Sub

    ''' <summary>
    ''' Issues CREATE TABLE and returns True on success. Returns False after a message box when
    ''' g_canDoQuery refuses, and rethrows any database error after releasing the command.
    ''' </summary>
    Public Function createTable() As Boolean

        Dim mActiveCMD As OdbcCommand
        Dim mActiveDR As OdbcDataReader

        createTable = False

        Try
            If DatabaseManager.g_canDoQuery(Me.scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Return False
            End If

            Call DatabaseManager.setodbcCmd(mActiveCMD, mActiveDR)

            Dim strSQL As String = ""
            strSQL = "CREATE TABLE " & TBLNAME_견적서유형항목
            strSQL = strSQL & "("
            ' MySQL gets AUTO_INCREMENT and any other engine the IDENTITY(1,1) form, so ID is
            ' assigned by the database and never written by write레코드.
            If Common.g_작업환경.isDB_MYSQL Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "사업장코드  VARCHAR(10)     NOT NULL DEFAULT '',"

            strSQL = strSQL & "유형번호    INTEGER         NOT NULL DEFAULT 0,"
            strSQL = strSQL & "정렬순서    INTEGER         NOT NULL DEFAULT 0,"
            strSQL = strSQL & "품목분류코드 VARCHAR(32)    NOT NULL DEFAULT '',"

            strSQL = strSQL & "사용여부    CHAR(1)         NOT NULL DEFAULT 'Y',"

            strSQL = strSQL & "등록일자    DATETIME        NOT NULL,"
            strSQL = strSQL & "등록자      VARCHAR(32)     NULL,"
            strSQL = strSQL & "수정일자    DATETIME        NULL,"
            strSQL = strSQL & "수정자      VARCHAR(32)     NULL,"
            strSQL = strSQL & "폐기여부    CHAR(1)         NOT NULL DEFAULT 'N',"
            strSQL = strSQL & "폐기일자    DATETIME        NULL,"
            strSQL = strSQL & "폐기자      VARCHAR(32)     NULL,"

            ' The primary key leads with 유형번호 and 정렬순서, while the separate UNIQUE constraint keeps
            ' ID alone unique; read레코드 and the UPDATE in write레코드 find rows by ID only.
            strSQL = strSQL & "CONSTRAINT PK_견적서유형항목 PRIMARY KEY (유형번호, 정렬순서, ID),"
            strSQL = strSQL & "CONSTRAINT U1_견적서유형항목 UNIQUE (ID)"

            strSQL = strSQL & ")" & DatabaseManager.g_strCHARSET
            mActiveCMD.CommandText = strSQL
            mActiveCMD.ExecuteNonQuery()

            createTable = True
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(mActiveCMD, mActiveDR)
            ' The caught exception is rewrapped as its full ToString text, so callers see message
            ' and stack but can only catch a plain Exception; the other methods rethrow the same
            ' way.
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(mActiveCMD, mActiveDR)
    End Function

    ''' <summary>
    ''' Passes each string field through DatabaseManager.EStr with its LEN_ width before write레코드
    ''' builds SQL; numeric and date fields are left as they are.
    ''' </summary>
    Private Sub validateFieldValue()
        사업장코드 = DatabaseManager.EStr(사업장코드, LEN_사업장코드)
        품목분류코드 = DatabaseManager.EStr(품목분류코드, LEN_품목분류코드)

        사용여부 = DatabaseManager.EStr(사용여부, LEN_사용여부)
        등록자 = DatabaseManager.EStr(등록자, LEN_등록자)
        수정자 = DatabaseManager.EStr(수정자, LEN_수정자)
        폐기여부 = DatabaseManager.EStr(폐기여부, LEN_폐기여부)
        폐기자 = DatabaseManager.EStr(폐기자, LEN_폐기자)
    End Sub

    ''' <summary>
    ''' Loads the row whose ID equals nID, or Me.ID when nID is 0. Returns True even when no row
    ''' matches, in which case only ID has changed, so a miss cannot be told from a hit by the
    ''' result.
    ''' </summary>
    Public Function read레코드(Optional ByVal nID As Integer = 0) As Boolean
        Dim mActiveCMD As OdbcCommand
        Dim mActiveDR As OdbcDataReader

        read레코드 = False

        Try
            ' A nonzero argument overwrites Me.ID before the check, so read레코드(5) and setting ID
            ' to 5 then calling read레코드() query the same row.
            If nID <> 0 Then
                Me.ID = nID
            End If
            If Me.ID = 0 Then
                Throw New Exception("잘못된 값입니다. ID=0")
            End If

            If DatabaseManager.g_canDoQuery(Me.scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Return False
            End If

            Call DatabaseManager.setodbcCmd(mActiveCMD, mActiveDR)

            Dim strSQL As String = ""
            strSQL = "SELECT * FROM " & TBLNAME_견적서유형항목
            strSQL = strSQL & " WHERE ID=" & Me.ID
            mActiveCMD.CommandText = strSQL

            mActiveDR = mActiveCMD.ExecuteReader()
            If mActiveDR.HasRows Then
                mActiveDR.Read()

                ID = CLng(checknull(mActiveDR("ID"), "L"))
                사업장코드 = checknull(mActiveDR("사업장코드"), "S")
                유형번호 = checknull(mActiveDR("유형번호"), "N")
                정렬순서 = checknull(mActiveDR("정렬순서"), "N")
                품목분류코드 = checknull(mActiveDR("품목분류코드"), "S")

                사용여부 = checknull(mActiveDR("사용여부"), "S")

                ' Dates are read as text; an empty result falls back to 0001-01-01 so Date.Parse
                ' gets a parsable string and the field matches the unset marker from initData.
                Dim strDate As String = checknull(mActiveDR("등록일자"), "S")
                If strDate = "" Then
                    strDate = "0001-01-01"
                End If
                등록일자 = Date.Parse(strDate)
                등록자 = checknull(mActiveDR("등록자"), "S")

                strDate = checknull(mActiveDR("수정일자"), "S")
                If strDate = "" Then
                    strDate = "0001-01-01"
                End If
                수정일자 = Date.Parse(strDate)
                수정자 = checknull(mActiveDR("수정자"), "S")

                폐기여부 = checknull(mActiveDR("폐기여부"), "S")

                strDate = checknull(mActiveDR("폐기일자"), "S")
                If strDate = "" Then
                    strDate = "0001-01-01"
                End If
                폐기일자 = Date.Parse(strDate)
                폐기자 = checknull(mActiveDR("폐기자"), "S")
            End If

            mActiveDR.Close()

            read레코드 = True
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(mActiveCMD, mActiveDR)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(mActiveCMD, mActiveDR)
    End Function

    ''' <summary>
    ''' Inserts when str기록방법 equals cls기록종류.추가 and otherwise updates by ID, stamping date and user
    ''' from Date.Now and g_작업환경.작업자명. Returns True after writing, False when g_canDoQuery refuses
    ''' or 유형번호 is 0, and rethrows database errors.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String) As Boolean
        Dim mActiveCMD As OdbcCommand
        Dim mActiveDR As OdbcDataReader

        write레코드 = False

        Dim blnINSERT As Boolean = False

        Try
            If DatabaseManager.g_canDoQuery(Me.scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Return False
            End If

            ' Runs before the 유형번호 check, so the string fields are adjusted even when nothing is
            ' written.
            validateFieldValue()

            Call DatabaseManager.setodbcCmd(mActiveCMD, mActiveDR)

            Dim strSQL As String = ""
            ' GoTo leaves the Try block for the cleanup at exit_function with the result still
            ' False, so a record without 유형번호 is skipped without raising.
            If Me.유형번호 = 0 Then
                GoTo exit_function
            End If

            ' Any value other than 추가 is an update, which needs ID and 정렬순서 nonzero because it
            ' targets the row by ID and writes 정렬순서 back unconditionally.
            If str기록방법 = DatabaseManager.cls기록종류.추가 Then
                'INSERT
                blnINSERT = True
            Else
                'UPDATE
                If Me.ID = 0 Or Me.정렬순서 = 0 Then
                    Throw New Exception("잘못된 값: ID=" & Me.ID & ", 정렬순서=" & Me.정렬순서)
                End If
            End If

            ' ODBC parameters are positional: each ? binds to the parameter added in the same
            ' order and the @ names are not matched, so a new column needs its ? and its
            ' AddWithValue at the same point.
            mActiveCMD.Parameters.Clear()
            If blnINSERT Then
                Me.등록일자 = Date.Now
                Me.등록자 = Common.g_작업환경.작업자명

                strSQL = "INSERT INTO " & TBLNAME_견적서유형항목
                strSQL = strSQL & " (사업장코드, 유형번호, 정렬순서, 품목분류코드, 사용여부, 등록일자, 등록자)"
                strSQL = strSQL & " VALUES ("
                strSQL = strSQL & "?"
                ' 사업장코드 comes from the working environment, not from Me.사업장코드; appending "" turns
                ' Nothing into an empty string.
                mActiveCMD.Parameters.AddWithValue("@사업장코드", Common.g_작업환경.사업장코드 & "")
                strSQL = strSQL & ", " & Me.유형번호
                ' 정렬순서 is computed inside the INSERT as the next number within the same 유형번호. With
                ' existing orders 1, 2 and 3 it becomes 4; for the first row MAX is NULL, so it
                ' becomes 1. Me.정렬순서 is ignored on insert.
                strSQL = strSQL & ", (SELECT CASE WHEN MAX(정렬순서) IS NULL THEN 1 ELSE MAX(정렬순서)+1 END "
                strSQL = strSQL & "    FROM " & TBLNAME_견적서유형항목 & " WHERE 유형번호=" & Me.유형번호 & ")"
                strSQL = strSQL & ",?"
                mActiveCMD.Parameters.AddWithValue("@품목분류코드", Me.품목분류코드 & "")
                strSQL = strSQL & ",?"
                mActiveCMD.Parameters.AddWithValue("@사용여부", Me.사용여부 & "")

                ' Format "u" gives yyyy-MM-dd HH:mm:ssZ. Dropping the Z leaves the local time
                ' text, which is wrapped in DATE_QT and embedded rather than bound as a parameter.
                strSQL = strSQL & "," & DatabaseManager.DATE_QT & Me.등록일자.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                strSQL = strSQL & ",?"
                mActiveCMD.Parameters.AddWithValue("@등록자", Me.등록자 & "")

                strSQL = strSQL & ")"
            Else
                Me.수정일자 = Date.Now
                Me.수정자 = Common.g_작업환경.작업자명

                strSQL = "UPDATE " & TBLNAME_견적서유형항목
                strSQL = strSQL & " SET "
                ' Only 정렬순서, 품목분류코드 and the modification stamp are written; 사용여부, 사업장코드 and 유형번호
                ' are not.
                strSQL = strSQL & "  정렬순서=" & Me.정렬순서
                strSQL = strSQL & ", 품목분류코드=?"
                mActiveCMD.Parameters.AddWithValue("@품목분류코드", Me.품목분류코드 & "")

                strSQL = strSQL & ", 수정일자=" & DatabaseManager.DATE_QT & Me.수정일자.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                strSQL = strSQL & ", 수정자=?"
                mActiveCMD.Parameters.AddWithValue("@수정자", Me.수정자 & "")


                strSQL = strSQL & " WHERE ID=" & Me.ID
            End If
            mActiveCMD.CommandText = strSQL
            mActiveCMD.ExecuteNonQuery()
            mActiveCMD.Parameters.Clear()

            ' The database assigned the new row's 정렬순서 and ID, so both are read back into the
            ' fields. Each lookup is limited to this 유형번호 and the current 등록자.
            If blnINSERT Then
                '입력된 내역  확인
                strSQL = "SELECT MAX(정렬순서) AS MAX_NO FROM " & TBLNAME_견적서유형항목
                strSQL = strSQL & " WHERE 유형번호=" & Me.유형번호 & " AND 등록자=?"
                mActiveCMD.Parameters.AddWithValue("@등록자", Me.등록자 & "")

                mActiveCMD.CommandText = strSQL
                mActiveDR = mActiveCMD.ExecuteReader()

                If mActiveDR.HasRows() Then
                    mActiveDR.Read()
                    Me.정렬순서 = CType(checknull(mActiveDR("MAX_NO"), "N"), Integer)
                End If
                mActiveDR.Close()
                mActiveCMD.Parameters.Clear()

                ' If no row matches, Me.ID keeps its previous value.
                strSQL = "SELECT ID FROM " & TBLNAME_견적서유형항목
                strSQL = strSQL & " WHERE 유형번호=" & Me.유형번호 & " AND 정렬순서=" & Me.정렬순서 & " AND 등록자=?"
                mActiveCMD.Parameters.AddWithValue("@등록자", Me.등록자 & "")

                mActiveCMD.CommandText = strSQL
                mActiveDR = mActiveCMD.ExecuteReader()

                If mActiveDR.HasRows() Then
                    mActiveDR.Read()
                    Me.ID = CType(checknull(mActiveDR("ID"), "N"), Integer)
                End If
                mActiveDR.Close()
                mActiveCMD.Parameters.Clear()
            End If

            write레코드 = True
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(mActiveCMD, mActiveDR)
            Throw New Exception(ex.ToString)
        End Try

exit_function:
        Call DatabaseManager.resetodbcCmd(mActiveCMD, mActiveDR)
    End Function

    ''' <summary>
    ''' Empties the active sheet, then fills it with the table's rows ordered by 정렬순서, or only those
    ''' of 검색조건_유형번호 when it is not 0. Writes one cell per COL_LIST_유형항목 column and stores the row
    ''' count in 검색결과_n자료개수. Unlike the other methods it does not call g_canDoQuery.
    ''' </summary>
    Public Function loadSpread유형항목(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim mAdapter1 As OdbcDataAdapter
        loadSpread유형항목 = False

        mAdapter1 = New OdbcDataAdapter()

        Dim mActiveCMD As OdbcCommand
        Dim mActiveDR As OdbcDataReader

        Dim r As DataRow
        Dim mytable As New DataTable()

        Try
            검색결과_n자료개수 = 0

            Dim sheet As SheetView

            sheet = spread.ActiveSheet
            ' Clearing the sheet and the count before querying leaves an empty sheet and a count
            ' of 0 if the query fails.
            sheet.Rows.Count = 0

            sheet = Nothing

            '--------------
            Dim strSQL As String, strWHERE As String

            Call DatabaseManager.setodbcCmd(mActiveCMD, mActiveDR)

            ' The category name comes from cls상품분류.TBLNAME_상품분류 using column names in
            ' m_cls상품분류_필드정보. When either name is blank, an empty 품목분류명 is selected so
            ' strFieldList still finds that column.
            strSQL = "SELECT A.*"

            With Common.g_작업환경.m_cls상품분류_필드정보
                If .분류코드 <> "" And .분류명 <> "" Then
                    strSQL = strSQL & ", B." & .분류명 & " AS 품목분류명"
                Else
                    strSQL = strSQL & ", '' as 품목분류명"
                End If
            End With

            strSQL = strSQL & " FROM " & TBLNAME_견적서유형항목 & " a"
            With Common.g_작업환경.m_cls상품분류_필드정보
                ' Rows without a matching category still appear because the join is a LEFT JOIN.
                If .분류코드 <> "" Then
                    strSQL = strSQL & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " B ON A.품목분류코드=B." & .분류코드
                End If
            End With

            strWHERE = ""


            If 검색조건_유형번호 <> 0 Then
                If strWHERE <> "" Then
                    strWHERE = strWHERE & " AND "
                End If

                strWHERE = strWHERE & " 유형번호 = " & 검색조건_유형번호
            End If

            If strWHERE <> "" Then
                strSQL = strSQL & " WHERE " & strWHERE
            End If

            strSQL = strSQL & " ORDER BY 정렬순서"

            mActiveCMD.CommandText = strSQL
            mAdapter1.SelectCommand = mActiveCMD

            mAdapter1.Fill(mytable)

            Dim i As Int32
            Dim j As Int32
            Dim nRowPos As Int32 = 0
            Dim val As String

            sheet = spread.ActiveSheet
            ' RowCount is set once to the fetched row count, and nRowPos advances with i, so table
            ' row i lands on sheet row i.
            sheet.RowCount = mytable.Rows.Count
            검색결과_n자료개수 = mytable.Rows.Count

            For i = 0 To mytable.Rows.Count - 1
                r = mytable.Rows.Item(i)

                ' Column j reads the field named strFieldList(j); for example j = 순서 (1) reads
                ' 정렬순서, and j = 품목분류명 (3) reads the alias built above.
                For j = 0 To COL_LIST_유형항목.COUNT - 1
                    val = checknull(r.Item(strFieldList(j)), "S")

                    Select Case j
                        Case COL_LIST_유형항목.사용여부
                            ' Y or y becomes True; anything else, including empty, becomes False.
                            If val.ToUpper = "Y" Then
                                val = "True"
                            Else
                                val = "False"
                            End If
                        ' Non-empty dates are reparsed and rewritten in the yyyy-MM-dd HH:mm:ss
                        ' form write레코드 uses.
                        Case COL_LIST_유형항목.등록일자, _
                                COL_LIST_유형항목.수정일자, _
                                COL_LIST_유형항목.폐기일자
                            If val <> "" Then
                                val = Date.Parse(val).ToString("u").Replace("Z", "")
                            End If
                    End Select

                    ' 사용여부 goes in through SetFormula, while every other column is set as a string
                    ' value.
                    Select Case j
                        Case COL_LIST_유형항목.사용여부
                            sheet.SetFormula(nRowPos, j, val)

                        Case Else
                            sheet.SetValue(nRowPos, j, val)
                    End Select
                Next j
                nRowPos = nRowPos + 1
            Next i

            sheet = Nothing
            mytable.Clear()
            loadSpread유형항목 = True

        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(mActiveCMD, mActiveDR)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(mActiveCMD, mActiveDR)
    End Function


    ''' <summary>
    ''' Spread column indexes, matched position by position to strFieldList; 순서 is the column for
    ''' 정렬순서.
    ''' </summary>
    Enum COL_LIST_유형항목
        사용여부 = 0
        순서
        품목분류코드
        품목분류명
        등록일자
        등록자
        수정일자
        수정자
        폐기여부
        폐기일자
        폐기자
        사업장코드
        ID

        ''' <summary>
        ''' COUNT is not a column: it equals 13, the length of strFieldList, and bounds the column
        ''' loop in loadSpread유형항목.
        ''' </summary>
        COUNT
    End Enum

    '------------- custom properties -----------------
    Public strFieldList() As String = {"사용여부", "정렬순서", "품목분류코드", "품목분류명", "등록일자", "등록자", "수정일자", "수정자", "폐기여부", "폐기일자", "폐기자", "사업장코드", "ID"}


    ''' <summary>
    ''' Filter for loadSpread유형항목; 0 loads all rows, and any other value is concatenated into the
    ''' WHERE clause.
    ''' </summary>
    Public 검색조건_유형번호 As String
    ''' <summary>
    ''' Row count from the last loadSpread유형항목 call, reset to 0 at its start.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer

    ''' <summary>
    ''' Shared table name used by every statement here, including the subquery inside the INSERT.
    ''' </summary>
    Public Shared TBLNAME_견적서유형항목 As String = "견적서유형항목"
End Class
