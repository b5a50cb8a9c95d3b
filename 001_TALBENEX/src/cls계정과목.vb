' Holds one chart-of-accounts row from the 계정과목 table in public fields and provides shared and
' instance routines for that table. They create the table and its indexes, fill grids, combo boxes
' and lists with "계정명=계정코드" entries, and insert, update, read, retire, delete and recode rows.
' Most database routines follow one pattern: pass the DatabaseManager.g_canDoQuery gate, get a
' command and reader from setodbcCmd, bind "?" placeholders positionally through addParam, then
' call resetodbcCmd on both the normal and the exception path. Errors are rethrown as a new
' Exception, except in table and index creation, which ignore them.
Imports System.Data.Odbc
Imports FarPoint.Win.Spread
''' <summary>
''' Instance routines use the scrid field for the query gate, while shared routines take a screen id
''' argument or pass an empty string. Reading a record also loads its opening balance through the
''' 계정일계 field.
''' </summary>
Public Class cls계정과목
    Public Const clsName As String = "계정과목"
    ''' <summary>
    ''' Screen id given to DatabaseManager.g_canDoQuery by every instance routine that checks the
    ''' gate. The constructor sets it, and it defaults to "cls계정과목".
    ''' </summary>
    Public scrid As String
    ''' <summary>
    ''' Database-generated identity or auto-increment value. It is not the key. write계정과목레코드 fills
    ''' it by reading it back after an insert.
    ''' </summary>
    Public ID As Long
    ''' <summary>
    ''' 계정코드 is the primary key of the table. When read, an empty 계정표기명 falls back to 계정명.
    ''' </summary>
    Public 계정코드, 계정명, 계정표기명, 차대변구분, 그룹식별자코드, 그룹식별자 As String
    Public 분개과목여부, 보조장출력 As String
    ''' <summary>
    ''' When read, an empty 재무제표라벨 falls back to 계정명. 재무제표항목 defaults to 'Y' at table level.
    ''' </summary>
    Public 재무제표항목, 재무제표라벨 As String
    Public 비고, 내부계정코드 As String
    ''' <summary>
    ''' get계정과목레코드 does not read this field, and it is not among the columns that write계정과목레코드
    ''' inserts or updates, so it keeps whatever initData or the caller set.
    ''' </summary>
    Public 계정과목계층 As Integer
    ''' <summary>
    ''' 계정대분류명 is not a column of this table. It comes from the left join with the 계정대분류 table on
    ''' read. 계정중분류 and 계정소분류 are also not written by write계정과목레코드.
    ''' </summary>
    Public 계정대분류, 계정대분류명, 계정중분류, 계정소분류 As String
    ''' <summary>
    ''' Single-character flags compared against "Y" and "N". initData sets both to "N", so a fresh
    ''' object is editable-flag "N" and not retired.
    ''' </summary>
    Public 수정가능여부, 폐기여부 As String
    ''' <summary>
    ''' Holds the 0001-01-01 value from initData until a stored date is read with a non-empty 등록자.
    ''' </summary>
    Public 등록일자 As Date
    Public 등록자 As String
    Public 최종수정일자 As Date
    Public 최종수정자 As String

    '확장필드
    Public 계정일계 As cls계정일계 = New cls계정일계("")

    ''' <summary>
    ''' Filled only from the joined category table's 분류레벨 column in get계정과목레코드.
    ''' </summary>
    Public 분류레벨 As Integer
    ''' <summary>
    ''' Instance-level command and reader. update폐기여부 and update계정명_기타도서인쇄비 pass this odbcRd to
    ''' setodbcCmd and resetodbcCmd because they declare no local reader.
    ''' </summary>
    Dim odbcCmd As OdbcCommand
    Dim odbcRd As OdbcDataReader

    ''' <summary>
    ''' Shared table name, concatenated into every SQL statement here. Other classes' table names
    ''' are used the same way in joins.
    ''' </summary>
    Public Shared TBLNAME_계정과목 As String = "계정과목"
    ''' <summary>
    ''' Key column name. It is used both in SQL text and as the reader column name when reading 계정코드
    ''' back.
    ''' </summary>
    Public Const 계정과목_기준키 As String = "계정코드"

    ''' <summary>
    ''' Sets the gate screen id, then blanks the key and resets every data field to its default.
    ''' </summary>
    Sub New(Optional ByVal scr_id As String = "cls계정과목")
        scrid = scr_id
        Call initKey()
        Call initData()
    End Sub

    ''' <summary>
    ''' Only the key is cleared here. initData leaves 계정코드 and ID alone, so a reset of data fields
    ''' keeps the record's identity.
    ''' </summary>
    Sub initKey()
        With Me
            .계정코드 = ""
        End With
    End Sub

    ''' <summary>
    ''' get계정과목레코드 calls this on the current instance before each read, so fields that are not found
    ''' in the database show these defaults on that instance.
    ''' </summary>
    Sub initData()
        With Me
            .계정명 = ""
            .계정표기명 = ""
            .차대변구분 = ""
            .그룹식별자코드 = ""
            .그룹식별자 = ""
            .분개과목여부 = ""
            .보조장출력 = ""
            .재무제표항목 = ""
            .재무제표라벨 = ""
            .비고 = ""
            .내부계정코드 = ""
            .계정과목계층 = 0
            .계정대분류 = ""
            .계정대분류명 = ""
            .계정중분류 = ""
            .계정소분류 = ""
            ' "N" defaults for both flags match the loaders, which treat "N" as the active,
            ' not-retired state.
            .수정가능여부 = "N"
            .폐기여부 = "N"
            ' This date equals Date.MinValue and serves as the unset value. get계정과목레코드 replaces it
            ' only when both the user and the stored date are non-empty.
            .등록일자 = Date.Parse("0001-01-01")
            .등록자 = ""
            .최종수정일자 = Date.Parse("0001-01-01")
            .최종수정자 = ""
            .분류레벨 = 0
        End With
    End Sub

    ''' <summary>
    ''' Builds and runs CREATE TABLE, then always goes on to createIndex and returns that call's
    ''' result. Any exception during the CREATE (for example a table that already exists) is caught
    ''' and ignored, so index creation is still attempted.
    ''' </summary>
    Public Shared Function create계정과목(ByVal scrid As String) As Boolean
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim strSQL As String

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            ' Only after the gate passes does setodbcCmd hand out the command and reader that are
            ' released at the end.
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            strSQL = "CREATE TABLE " & TBLNAME_계정과목
            strSQL = strSQL & "("

            ' The ID column syntax differs by engine: MySQL uses AUTO_INCREMENT, and any other
            ' DB종류 value gets the IDENTITY(1,1) form. The rest of the DDL is shared.
            If Common.g_작업환경.DB종류 = "MYSQL" Then    ' MY SQL
                strSQL = strSQL & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID          INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            ' Column widths here bound what write계정과목레코드 can store. For example, 계정코드 takes at
            ' most 24 characters and 내부계정코드 at most 10.
            strSQL = strSQL & "계정코드       VARCHAR (24)  NOT NULL ,"
            strSQL = strSQL & "계정명         VARCHAR (50)  NULL ,"
            strSQL = strSQL & "계정표기명     VARCHAR (50)  NULL ,"
            strSQL = strSQL & "차대변구분     VARCHAR (2)  NULL ,"
            strSQL = strSQL & "그룹식별자코드 VARCHAR (5)  NULL ,"
            strSQL = strSQL & "그룹식별자     VARCHAR (50)  NULL ,"
            strSQL = strSQL & "분개과목여부   CHAR (1)  NULL ,"
            strSQL = strSQL & "보조장출력     CHAR (1)  NULL ,"
            strSQL = strSQL & "재무제표항목   CHAR (1)  NULL DEFAULT 'Y',"
            strSQL = strSQL & "재무제표라벨   VARCHAR (50)  NULL ,"
            strSQL = strSQL & "비고           VARCHAR (50)  NULL ,"
            strSQL = strSQL & "내부계정코드   VARCHAR (10)  NULL ,"
            strSQL = strSQL & "계정과목계층   int NULL  DEFAULT 0,"
            strSQL = strSQL & "계정대분류      VARCHAR (2)  NULL  DEFAULT '',"
            strSQL = strSQL & "계정중분류      VARCHAR (2)  NULL ,"
            strSQL = strSQL & "계정소분류      VARCHAR (2)  NULL ,"
            strSQL = strSQL & "수정가능여부    VARCHAR (1)  NULL ,"
            strSQL = strSQL & "폐기여부        VARCHAR (1)  NULL  DEFAULT 'N',"
            strSQL = strSQL & "등록일자        datetime NULL ,"
            strSQL = strSQL & "등록자          VARCHAR (32)  NULL ,"
            strSQL = strSQL & "최종수정일자    datetime NULL ,"
            strSQL = strSQL & "최종수정자      VARCHAR (32)  NULL ,"

            ' 계정코드 is the primary key. That is why write계정과목레코드 checks existence by 계정코드 and why
            ' 계정코드변경 must delete an existing target row before renaming. ID only has to be unique.
            strSQL = strSQL & "CONSTRAINT PK_계정과목 PRIMARY KEY (계정코드),"
            strSQL = strSQL & "CONSTRAINT U1_계정과목 UNIQUE (ID)"
            ' The engine-specific charset clause from DatabaseManager is appended after the
            ' closing parenthesis of the column list.
            strSQL = strSQL & ") " & DatabaseManager.g_strCHARSET

            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        ' Runs on both paths because the Catch above is empty, so the command is always released
        ' before indexes are built.
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)

        Return createIndex(scrid)
    End Function

    ''' <summary>
    ''' Creates three indexes in sequence inside one Try. If one statement throws, the remaining
    ''' ones are skipped and the error is ignored. The result is True whenever the gate passes,
    ''' because bRet is never set to False.
    ''' </summary>
    Public Shared Function createIndex(ByVal scrid As String) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim strSQL As String

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
            ' Single-column index on 내부계정코드, the column most loaders sort by.
            strSQL = "CREATE INDEX 계정과목_IDX1 ON " & TBLNAME_계정과목 & " (내부계정코드)"
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

            ' Pairs 그룹식별자코드 with 내부계정코드, the same leading-filter, then-sort shape as the group
            ' loaders.
            strSQL = "CREATE INDEX 계정과목_IDX2 ON " & TBLNAME_계정과목 & " (그룹식별자코드,내부계정코드)"
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

            ' Matches the filter on 그룹식별자 followed by "order by 내부계정코드" used in load계정과목By그룹식별자.
            strSQL = "CREATE INDEX 계정과목_IDX3 ON " & TBLNAME_계정과목 & " (그룹식별자,내부계정코드)"
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Fills the grid with one row per account. Column i shows the field named strFieldsArray(i),
    ''' for i from 0 to COL_COUNT-1. Some names are synthetic columns built from joins, such as
    ''' 계정분류명, 계정그룹, opening amounts and cumulative totals. n자료개수 returns the row count. b폐기여부
    ''' switches between retired ("Y") and active ("N") accounts. A non-empty str수정가능여부 adds an
    ''' exact filter on that flag.
    ''' </summary>
    Public Function loadSpread계정과목(ByRef spread계정과목 As FpSpread, ByVal strFieldsArray() As String,
                                ByVal COL_COUNT As Integer,
                                ByVal str수정가능여부 As String, ByVal str검색어 As String,
                                ByRef n자료개수 As Integer,
                                Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim strSQL As String
        Dim b초기계정코드존재 As Boolean = False

        Try
            Dim str폐기여부 As String = "N"
            ' Maps the Boolean to one of two fixed literals, which is why it can be concatenated
            ' into the WHERE clause directly.
            If b폐기여부 = True Then str폐기여부 = "Y"

            ' The count and the grid are reset before the gate check, so a refused gate still
            ' leaves an empty grid and a zero count.
            n자료개수 = 0

            spread계정과목.ActiveSheet.RowCount = 0

            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            '초기계정코드존재여부
            strSQL = "select 계정코드 from " & TBLNAME_계정과목 & " where 계정코드='현금'"
            ' The reader is closed right after HasRows because the same command is reused for the
            ' main query.
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()
            b초기계정코드존재 = odbcRd.HasRows
            odbcRd.Close()

            If b초기계정코드존재 = False Then
                Dim cls데이터 As New cls데이터테이블("")
            End If

            ' Parameters accumulate on the command, so they are cleared before the main query
            ' binds its own.
            odbcCmd.Parameters.Clear()
            ' The b join takes the opening-balance row: the row whose 거래일자 is the 기초 base date,
            ' quoted with DATE_QT, and whose 자료종류 is '1'. Accounts without such a row get NULL
            ' amounts, which checknull converts below.
            strSQL = "select 계정.*, 분류.계정대분류명, 분류.분류레벨"
            strSQL = strSQL & ", b.차변금액, b.대변금액, b.잔액"
            strSQL = strSQL & ", c.차변합계, c.대변합계, c.잔액합계"
            strSQL = strSQL & " from " & TBLNAME_계정과목 & " as 계정"
            strSQL = strSQL & " left join " & cls계정대분류.TBLNAME_계정대분류 & " as 분류 on 계정.계정대분류=분류.계정대분류"
            strSQL = strSQL & " left join " & cls계정일계.TBLNAME_계정일계 & " as b on 계정.계정코드=b.계정코드"
            strSQL = strSQL & "   and b.거래일자=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초 & DatabaseManager.DATE_QT '기초금액
            strSQL = strSQL & "   and b.자료종류='1'"

            '누적금액
            strSQL = strSQL & " left join ("
            ' Subquery c totals debit, credit and balance per account from the base date through
            ' today. It is left-joined, so accounts with no entries keep NULL totals.
            strSQL = strSQL & "    select 계정코드, sum(차변금액) as 차변합계, sum(대변금액) as 대변합계, sum(잔액) as 잔액합계"
            strSQL = strSQL & "    from " & cls계정일계.TBLNAME_계정일계
            strSQL = strSQL & "    where 거래일자 >= " & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초 & DatabaseManager.DATE_QT
            ' The upper bound is today's date rendered in the current culture's short date format,
            ' inside DATE_QT quotes.
            strSQL = strSQL & "    and 거래일자 <= " & DatabaseManager.DATE_QT & Date.Now.ToShortDateString & DatabaseManager.DATE_QT
            ' A text comparison: 자료종류 values '1' and '2' are included and '3' is not.
            strSQL = strSQL & "    and 자료종류 <='2'"
            strSQL = strSQL & "    group by 계정코드"
            strSQL = strSQL & " ) as c on 계정.계정코드=c.계정코드"

            strSQL = strSQL & " where 계정.폐기여부='" & str폐기여부 & "'"
            ' Five LIKE tests share one search term, each wrapped as "%term%". For example, "현"
            ' binds "%현%" five times. The five addParam calls must precede the 수정가능여부 parameter
            ' because ODBC binds "?" by position.
            If str검색어 <> "" Then
                strSQL = strSQL & " and (계정.계정코드 like ?"
                strSQL = strSQL & " or 계정.계정명 like ?"
                strSQL = strSQL & " or 계정.계정표기명 like ?"
                strSQL = strSQL & " or 계정.그룹식별자 like ?"
                strSQL = strSQL & " or 분류.계정대분류명 like ?"
                strSQL = strSQL & ")"
                Dim n검색 As Integer
                For n검색 = 1 To 5
                    Call addParam(odbcCmd, "%" & str검색어 & "%")
                Next
            End If
            ' This placeholder comes after any search placeholders in the SQL, and its parameter
            ' is added after theirs, keeping the positions aligned.
            If str수정가능여부 <> "" Then
                strSQL = strSQL & " and 계정.수정가능여부=?"
                Call addParam(odbcCmd, str수정가능여부)
            End If
            ' Rows come grouped by category code and then ordered by internal code within each
            ' category.
            strSQL = strSQL & " order by 계정.계정대분류, 계정.내부계정코드"

            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()

            ' nRow tracks the sheet row and advances once per reader row, so the grid ends with
            ' exactly n자료개수 rows.
            If odbcRd.HasRows Then
                Dim i, nRow As Integer
                Dim strVal As String
                Dim 실제필드명 As String
                nRow = 0
                Do Until odbcRd.Read = False
                    n자료개수 = n자료개수 + 1
                    With spread계정과목.ActiveSheet
                        ' Inserts a blank row at nRow. The row count was set to 0 above, so rows
                        ' are appended in reader order.
                        .AddRows(nRow, 1)
                        For i = 0 To COL_COUNT - 1
                            strVal = ""
                            실제필드명 = strFieldsArray(i)
                            ' "계정분류" is not a table column. It shows the raw 계정대분류 code.
                            If 실제필드명 = "계정분류" Then
                                ' 계정분류레벨에 따라서 처리하므로
                                ' "계정대분류명" 형식이 아니므로 변환처리가 필요함
                                strVal = Trim(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("계정대분류")), "S"))
                            ElseIf 실제필드명 = "계정분류명" Then
                                ' Builds "name=code". For example, name "A" and code "10" give
                                ' "A=10". When the code is empty, the cell stays empty even if a
                                ' name exists.
                                Dim str분류명 As String = Trim(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("계정대분류명")), "S"))
                                Dim str분류코드 As String = Trim(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("계정대분류")), "S"))
                                If str분류코드 <> "" Then
                                    strVal = str분류명 & "=" & str분류코드
                                End If
                            ElseIf 실제필드명 = "계정그룹" Then
                                ' Unlike 계정분류명, this is built unconditionally, so an account with
                                ' neither group value shows "=".
                                strVal = cls공통.checknull(odbcRd("그룹식별자"), "S") & "=" & cls공통.checknull(odbcRd("그룹식별자코드"), "S")
                            ElseIf 실제필드명 = "차변기초금액" Then
                                ' Amount columns come from the b join and the c subquery.
                                ' checknull with "D" turns NULLs from accounts without entries
                                ' into a value that format_internal can format.
                                strVal = cls작업환경.format_internal(cls공통.checknull(odbcRd("차변금액"), "D"))
                            ElseIf 실제필드명 = "대변기초금액" Then
                                strVal = cls작업환경.format_internal(cls공통.checknull(odbcRd("대변금액"), "D"))
                            ElseIf 실제필드명 = "기초잔액" Then
                                strVal = cls작업환경.format_internal(cls공통.checknull(odbcRd("잔액"), "D"))
                            ElseIf 실제필드명 = "차변합계" Then
                                strVal = cls작업환경.format_internal(cls공통.checknull(odbcRd("차변합계"), "D"))
                            ElseIf 실제필드명 = "대변합계" Then
                                strVal = cls작업환경.format_internal(cls공통.checknull(odbcRd("대변합계"), "D"))
                            ElseIf 실제필드명 = "잔액합계" Then
                                strVal = cls작업환경.format_internal(cls공통.checknull(odbcRd("잔액합계"), "D"))
                            ElseIf 실제필드명 = "수정가능여부" Then
                                ' The flag is shown as the text "True" or "False": only a trimmed
                                ' "Y" gives "True", and anything else, including NULL, gives
                                ' "False".
                                strVal = "False"
                                If Trim(cls공통.checknull(odbcRd(strFieldsArray(i)), "S")) = "Y" Then strVal = "True"
                            ElseIf strFieldsArray(i) <> "" Then
                                strVal = cls공통.checknull(odbcRd(strFieldsArray(i)), "S")
                            End If

                            ' The 수정가능여부 column is written through Formula, not Text, so the cell
                            ' receives the "True"/"False" string as a formula.
                            If strFieldsArray(i) = "수정가능여부" Then
                                .Cells(nRow, i).Formula = strVal
                            Else
                                .Cells(nRow, i).Text = strVal
                            End If

                            ' 계정코드, 계정명의 경우
                            '  수정가능여부에 따라서 배경색을 다르게 표시한다.
                            '(수정가능여부 필드의 값이 입력되기 전에 언급되어서는 안되며
                            ' 이로 인하여 위에 추가 정의된 IF문 코드가 코드 중간에 삽입되어 있다.)
                            Select Case strFieldsArray(i)
                                ' The key and name cells are shaded light grey when the row's
                                ' 수정가능여부 is exactly "N", read straight from the reader for that
                                ' row.
                                Case 계정과목_기준키, "계정명"
                                    If cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("수정가능여부")), "S") = "N" Then
                                        .Cells(nRow, i).BackColor = Color.FromArgb(240, 240, 240)
                                    End If
                            End Select
                        Next
                    End With
                    ' Advances to the next sheet row only after all COL_COUNT cells of this row
                    ' are written.
                    nRow = nRow + 1
                Loop
            End If
            odbcRd.Close()

        Catch ex As Exception
            ' Releases the command and reader before rethrowing, because the Throw skips the
            ' release after End Try. ex.ToString puts the full exception text, including its stack
            ' trace, into the new message.
            bRet = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function

    ''' <summary>
    ''' A lighter picker version of the grid loader. It joins only the category name, searches four
    ''' fields (계정표기명 is not included), has no 수정가능여부 filter and takes its column count from the
    ''' field list itself.
    ''' </summary>
    Public Function loadSpread계정과목선택(ByRef spread계정과목 As FpSpread, ByVal strFieldsList() As String,
                                 ByVal str검색어 As String,
                                 ByRef n자료개수 As Integer,
                                 Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim strSQL As String
        Dim b초기계정코드존재 As Boolean = False
        ' UBound is the last index, so a three-name list indexed 0 to 2 gives 3 columns.
        Dim COL_COUNT As Integer = UBound(strFieldsList) + 1

        Try
            Dim str폐기여부 As String = "N"
            If b폐기여부 = True Then str폐기여부 = "Y"
            n자료개수 = 0

            spread계정과목.ActiveSheet.RowCount = 0

            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            '초기계정코드존재여부
            strSQL = "select 계정코드 from " & TBLNAME_계정과목 & " where 계정코드='현금'"
            ' As in the grid loader, the reader is closed immediately so the command can run the
            ' main query.
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()
            b초기계정코드존재 = odbcRd.HasRows
            odbcRd.Close()

            If b초기계정코드존재 = False Then
                Dim cls데이터 As New cls데이터테이블("")
            End If

            odbcCmd.Parameters.Clear()
            strSQL = "select 계정.*, 분류.계정대분류명"
            strSQL = strSQL & " from " & TBLNAME_계정과목 & " as 계정"
            strSQL = strSQL & " left join " & cls계정대분류.TBLNAME_계정대분류 & " as 분류 on 계정.계정대분류=분류.계정대분류"

            ' The WHERE clause always ends with the retired-flag test. With a search term it is
            ' "(…LIKE…) and 계정.폐기여부=…", and without one only the flag test follows "where".
            strSQL = strSQL & " where "
            If str검색어 <> "" Then
                strSQL = strSQL & " (계정.계정코드 like ?"
                strSQL = strSQL & " or 계정.계정명 like ?"
                strSQL = strSQL & " or 계정.그룹식별자 like ?"
                strSQL = strSQL & " or 분류.계정대분류명 like ?"
                strSQL = strSQL & ")"
                Dim n검색 As Integer
                ' Four "%term%" parameters for the four LIKE placeholders, in the same order.
                For n검색 = 1 To 4
                    Call addParam(odbcCmd, "%" & str검색어 & "%")
                Next
                strSQL = strSQL & " and 계정.폐기여부='" & str폐기여부 & "'"
            Else
                strSQL = strSQL & " 계정.폐기여부='" & str폐기여부 & "'"
            End If

            strSQL = strSQL & " order by 계정.계정대분류, 계정.내부계정코드"
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()

            If odbcRd.HasRows Then
                Dim i, nRow As Integer
                Dim strVal As String
                nRow = 0
                Do Until odbcRd.Read = False
                    n자료개수 = n자료개수 + 1
                    With spread계정과목.ActiveSheet
                        .AddRows(nRow, 1)
                        For i = 0 To COL_COUNT - 1
                            strVal = ""
                            Select Case strFieldsList(i)
                                ' Here 계정분류명 shows only the category name, not the "name=code"
                                ' form the grid loader uses.
                                Case "계정분류명"
                                    strVal = Trim(cls공통.checknull(odbcRd("계정대분류명"), "S"))
                                ' 계정그룹명 shows just 그룹식별자, without its code.
                                Case "계정그룹명"
                                    strVal = cls공통.checknull(odbcRd("그룹식별자"), "S")
                                Case Else
                                    If strFieldsList(i) <> "" Then
                                        ' Any other non-empty name is read as a column of the
                                        ' result set. An empty name leaves the cell blank.
                                        strVal = cls공통.checknull(odbcRd(strFieldsList(i)), "S")
                                    End If
                            End Select
                            .Cells(nRow, i).Text = strVal
                        Next
                    End With
                    nRow = nRow + 1
                Loop
            End If
            odbcRd.Close()

        Catch ex As Exception
            bRet = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Fills a standard ComboBox after clearing it and adding an empty first item, so index 0 means
    ''' no selection. It lists only active accounts, ordered by 계정코드, as "계정명=계정코드". The gate is
    ''' checked with an empty screen id.
    ''' </summary>
    Public Shared Function load계정과목(ByRef cb As Windows.Forms.ComboBox) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Try
            cb.Items.Clear()
            ' The blank item is added before the gate check, so a refused gate leaves a combo
            ' holding only that blank entry.
            cb.Items.Add("")

            If DatabaseManager.g_canDoQuery("") = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            Dim strSQL As String
            strSQL = "select * from " & TBLNAME_계정과목 & " where 폐기여부='N' order by 계정코드"
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()

            If odbcRd.HasRows Then
                Dim str계정명, str계정코드 As String
                Do Until odbcRd.Read = False
                    str계정명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("계정명")), "S")
                    str계정코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(계정과목_기준키)), "S")
                    cb.Items.Add(str계정명 & "=" & str계정코드)
                Loop
            End If
            odbcRd.Close()

        Catch ex As Exception
            bRet = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function
    ''' <summary>
    ''' Same query and item format as the overload above, but for an Infragistics UltraComboEditor
    ''' and with a caller-supplied screen id. It neither clears the items nor adds a blank entry, so
    ''' repeated calls append duplicates unless the caller clears first.
    ''' </summary>
    Public Shared Function load계정과목(ByVal scrid As String, ByRef cb As Infragistics.Win.UltraWinEditors.UltraComboEditor) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            Dim strSQL As String
            strSQL = "select * from " & TBLNAME_계정과목 & " where 폐기여부='N' order by 계정코드"
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()

            If odbcRd.HasRows Then
                Dim str계정명, str계정코드 As String
                Do Until odbcRd.Read = False
                    str계정명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("계정명")), "S")
                    str계정코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(계정과목_기준키)), "S")
                    cb.Items.Add(str계정명 & "=" & str계정코드)
                Loop
            End If
            odbcRd.Close()

        Catch ex As Exception
            bRet = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function

    ''' <summary>
    ''' ComboBox overload taking a screen id. Unlike the overload without one, it does not clear the
    ''' list or add the blank first item.
    ''' </summary>
    Public Shared Function load계정과목(ByVal scrid As String, ByRef cb As Windows.Forms.ComboBox) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            Dim strSQL As String
            strSQL = "select * from " & TBLNAME_계정과목 & " where 폐기여부='N' order by 계정코드"
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()

            If odbcRd.HasRows Then
                Dim str계정명, str계정코드 As String
                Do Until odbcRd.Read = False
                    str계정명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("계정명")), "S")
                    str계정코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(계정과목_기준키)), "S")
                    cb.Items.Add(str계정명 & "=" & str계정코드)
                Loop
            End If
            odbcRd.Close()

        Catch ex As Exception
            bRet = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Fills an ArrayList with "계정명=계정코드" strings for active accounts, ordered by 내부계정코드 rather
    ''' than 계정코드. The list is cleared first, so a refused gate returns an empty list.
    ''' </summary>
    Public Shared Function load계정과목2(ByRef list As ArrayList) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Try
            list.Clear()

            If DatabaseManager.g_canDoQuery("") = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            Dim strSQL As String
            strSQL = "select 내부계정코드, 계정코드, 계정명 from " & TBLNAME_계정과목 & " where 폐기여부='N' order by 내부계정코드"
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()

            If odbcRd.HasRows Then
                Dim str계정명, str계정코드 As String
                Do Until odbcRd.Read = False
                    str계정명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("계정명")), "S")
                    str계정코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(계정과목_기준키)), "S")
                    list.Add(str계정명 & "=" & str계정코드)
                Loop
            End If
            odbcRd.Close()

        Catch ex As Exception
            bRet = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Lists only active accounts whose category's 식별자 is one of four fixed values, ordered by
    ''' 내부계정코드.
    ''' </summary>
    Public Shared Function load계정과목BY식별자(ByRef list As ArrayList) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Try
            list.Clear()

            If DatabaseManager.g_canDoQuery("") = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            Dim strSQL As String
            strSQL = "select a.내부계정코드, a.계정코드, a.계정명 from " & TBLNAME_계정과목 & " a"
            strSQL = strSQL & " left join " & cls계정대분류.TBLNAME_계정대분류 & " b on a.계정대분류=b.계정대분류"
            ' The conditions on b in the WHERE clause drop every row whose category is unmatched,
            ' so this left join keeps only accounts with a matching category.
            strSQL = strSQL & " where a.폐기여부='N' and (b.식별자='당좌자산' or b.식별자='투자자산' or b.식별자='유동부채' or b.식별자='비유동부채')"
            strSQL = strSQL & " order by a.내부계정코드"
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()

            If odbcRd.HasRows Then
                Dim str계정명, str계정코드 As String
                Do Until odbcRd.Read = False
                    str계정명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("계정명")), "S")
                    str계정코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(계정과목_기준키)), "S")
                    list.Add(str계정명 & "=" & str계정코드)
                Loop
            End If
            odbcRd.Close()

        Catch ex As Exception
            bRet = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Appends the active accounts of one 그룹식별자 to an UltraComboEditor without clearing it, ordered
    ''' by 내부계정코드.
    ''' </summary>
    Public Shared Function load계정과목By그룹식별자(ByVal str그룹식별자 As String, ByRef cb As Infragistics.Win.UltraWinEditors.UltraComboEditor) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Try
            If DatabaseManager.g_canDoQuery("") = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            Dim strSQL As String
            Dim str계정명, str계정코드 As String
            odbcCmd.Parameters.Clear()
            strSQL = "select * from " & TBLNAME_계정과목
            ' Exactly one placeholder, bound right after from str그룹식별자.
            strSQL = strSQL & " where 그룹식별자=? and 폐기여부='N'"
            Call addParam(odbcCmd, str그룹식별자)
            strSQL = strSQL & " order by 내부계정코드"
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()

            If odbcRd.HasRows Then
                Do Until odbcRd.Read = False
                    str계정명 = cls공통.checknull(odbcRd("계정명"), "S")
                    str계정코드 = cls공통.checknull(odbcRd(계정과목_기준키), "S")
                    cb.Items.Add(str계정명 & "=" & str계정코드)
                Loop
            End If
            odbcRd.Close()

        Catch ex As Exception
            bRet = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Appends the active accounts whose 그룹식별자 matches any element of the array. It returns False
    ''' without querying when the array is empty.
    ''' </summary>
    Public Shared Function load계정과목By그룹식별자(ByVal str그룹식별자() As String, ByRef cb As Windows.Forms.ComboBox) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Try
            If DatabaseManager.g_canDoQuery("") = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            ' A zero-length array has UBound -1, so the count 0 sends control to ext, which still
            ' releases the command.
            If UBound(str그룹식별자) + 1 <= 0 Then
                bRet = False
                GoTo ext
            End If
            Dim strSQL, str조건 As String
            Dim str계정명, str계정코드 As String
            Dim i As Integer
            odbcCmd.Parameters.Clear()
            str조건 = ""
            ' Builds one "그룹식별자=?" per element, joined by " OR ", and adds each parameter in the
            ' same order. For example, two elements give "그룹식별자=? OR 그룹식별자=?" with parameters
            ' element 0 and then element 1.
            For i = 0 To UBound(str그룹식별자)
                If str조건 <> "" Then str조건 = str조건 & " OR "
                str조건 = str조건 & "그룹식별자=?"
                Call addParam(odbcCmd, str그룹식별자(i))
            Next
            strSQL = "select * from " & TBLNAME_계정과목
            ' The parentheses make the 폐기여부 condition apply to the whole OR chain, not just its
            ' last term.
            strSQL = strSQL & " where (" & str조건 & ") and 폐기여부='N'"
            strSQL = strSQL & " order by 내부계정코드"
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()

            If odbcRd.HasRows Then
                Do Until odbcRd.Read = False
                    str계정명 = cls공통.checknull(odbcRd("계정명"), "S")
                    str계정코드 = cls공통.checknull(odbcRd(계정과목_기준키), "S")
                    cb.Items.Add(str계정명 & "=" & str계정코드)
                Loop
            End If
            odbcRd.Close()

        Catch ex As Exception
            bRet = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try

' Target of the empty-array GoTo. Normal completion also passes through here to release the
' command.
ext:
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Appends the active accounts of one 계정대분류 code to an UltraComboEditor, ordered by 내부계정코드,
    ''' without clearing it.
    ''' </summary>
    Public Shared Function load계정과목By계정분류(ByVal str계정분류 As String, ByRef cb As Infragistics.Win.UltraWinEditors.UltraComboEditor) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Try
            If DatabaseManager.g_canDoQuery("") = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
            Dim strSQL As String
            Dim str계정명, str계정코드 As String
            odbcCmd.Parameters.Clear()
            strSQL = "select * from " & TBLNAME_계정과목
            strSQL = strSQL & " where 계정대분류=? and 폐기여부='N'"
            Call addParam(odbcCmd, str계정분류)
            strSQL = strSQL & " order by 내부계정코드"
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()

            If odbcRd.HasRows Then
                Do Until odbcRd.Read = False
                    str계정명 = cls공통.checknull(odbcRd("계정명"), "S")
                    str계정코드 = cls공통.checknull(odbcRd(계정과목_기준키), "S")
                    cb.Items.Add(str계정명 & "=" & str계정코드)
                Loop
            End If
            odbcRd.Close()

        Catch ex As Exception
            bRet = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function

    ''' <summary>
    ''' ComboBox version of the category loader, with the same query and the same
    ''' append-without-clear behaviour.
    ''' </summary>
    Public Shared Function load계정과목By계정분류(ByVal str계정분류 As String, ByRef cb As Windows.Forms.ComboBox) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Try
            If DatabaseManager.g_canDoQuery("") = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
            Dim strSQL As String
            Dim str계정명, str계정코드 As String
            odbcCmd.Parameters.Clear()
            strSQL = "select * from " & TBLNAME_계정과목
            strSQL = strSQL & " where 계정대분류=? and 폐기여부='N'"
            Call addParam(odbcCmd, str계정분류)
            strSQL = strSQL & " order by 내부계정코드"
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()

            If odbcRd.HasRows Then
                Do Until odbcRd.Read = False
                    str계정명 = cls공통.checknull(odbcRd("계정명"), "S")
                    str계정코드 = cls공통.checknull(odbcRd(계정과목_기준키), "S")
                    cb.Items.Add(str계정명 & "=" & str계정코드)
                Loop
            End If
            odbcRd.Close()

        Catch ex As Exception
            bRet = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Inserts or updates the row whose 계정코드 equals 계정과목.계정코드. With strMethod "추가", an existing row
    ''' causes an exception. With any other value, an existing row is updated and a missing one is
    ''' inserted. It also stamps the registration or last-modification user and time on the caller's
    ''' object and, after an insert, stores the generated ID there.
    ''' </summary>
    Public Function write계정과목레코드(ByRef 계정과목 As cls계정과목,
                                ByVal strMethod As String) As Boolean
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim bSucceed, writeFlag As Boolean
        Dim strSQL As String
        Dim strKey As String
        Dim strKeyVal As String

        writeFlag = True

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            ' The key value is captured from the object, and the UPDATE below both sets 계정코드 and
            ' filters by this same value, so this routine cannot change an account's code. 계정코드변경
            ' does that.
            strKey = 계정과목_기준키
            strKeyVal = 계정과목.계정코드

            odbcCmd.Parameters.Clear()
            odbcCmd.CommandText = "select * from " & TBLNAME_계정과목 & " where " & strKey & "=?"
            Call addParam(odbcCmd, strKeyVal)
            odbcRd = odbcCmd.ExecuteReader()
            ' bSucceed is True when no row has this key, and it selects the insert path below.
            bSucceed = True
            If odbcRd.HasRows Then
                bSucceed = False
            End If
            odbcRd.Close()

            ' This exception is caught by the handler below and rethrown wrapped, so callers see
            ' its text inside the new message.
            If strMethod = "추가" And bSucceed = False Then
                Throw New Exception("계정코드 [" & 계정과목.계정코드 & "] 이(가) 이미 존재합니다.")
            End If

            If bSucceed Then
                '추가
                With 계정과목
                    ' Stamped on the caller's object before the SQL is built, so the caller also
                    ' sees the values that were written.
                    .등록자 = Common.g_str직원아이디
                    .등록일자 = Date.Now

                    odbcCmd.Parameters.Clear()
                    ' 17 columns. ID is generated by the database. 계정과목계층, 계정중분류 and 계정소분류 are not
                    ' written, so they take their table defaults.
                    strSQL = "insert into " & TBLNAME_계정과목 & " ("
                    strSQL = strSQL & "계정코드,계정명,계정표기명,차대변구분,그룹식별자코드,그룹식별자"
                    strSQL = strSQL & ",분개과목여부,보조장출력,재무제표항목,재무제표라벨,비고,내부계정코드"
                    strSQL = strSQL & ",계정대분류,수정가능여부,폐기여부,등록일자,등록자"
                    strSQL = strSQL & ")"
                    strSQL = strSQL & "  values("
                    strSQL = strSQL & "?"
                    Call addParam(odbcCmd, .계정코드)
                    strSQL = strSQL & ",?"
                    Call addParam(odbcCmd, .계정명)
                    strSQL = strSQL & ",?"
                    Call addParam(odbcCmd, .계정표기명)
                    strSQL = strSQL & ",?"
                    Call addParam(odbcCmd, .차대변구분)
                    strSQL = strSQL & ",?"
                    Call addParam(odbcCmd, .그룹식별자코드)
                    strSQL = strSQL & ",?"
                    Call addParam(odbcCmd, .그룹식별자)
                    strSQL = strSQL & ",?"
                    Call addParam(odbcCmd, .분개과목여부)
                    strSQL = strSQL & ",?"
                    Call addParam(odbcCmd, .보조장출력)
                    strSQL = strSQL & ",?"
                    Call addParam(odbcCmd, .재무제표항목)
                    strSQL = strSQL & ",?"
                    Call addParam(odbcCmd, .재무제표라벨)
                    strSQL = strSQL & ",?"
                    Call addParam(odbcCmd, .비고)
                    strSQL = strSQL & ",?"
                    Call addParam(odbcCmd, .내부계정코드)
                    strSQL = strSQL & ",?"
                    Call addParam(odbcCmd, .계정대분류)
                    strSQL = strSQL & ",?"
                    Call addParam(odbcCmd, .수정가능여부)
                    strSQL = strSQL & ",?"
                    Call addParam(odbcCmd, .폐기여부)
                    ' The registration date is inserted as a literal from getStrDateFull rather
                    ' than a "?" parameter, so this step adds no parameter. The statement binds 16
                    ' parameters for its 17 values.
                    strSQL = strSQL & "," & cls공통.getStrDateFull(.등록일자, True)
                    strSQL = strSQL & ",?"
                    Call addParam(odbcCmd, .등록자)
                    strSQL = strSQL & ")"
                    odbcCmd.CommandText = strSQL
                End With

            Else
                '업데이트
                With 계정과목
                    ' Only the modification stamps change on update. The registration fields are
                    ' left as stored.
                    .최종수정자 = Common.g_str직원아이디
                    .최종수정일자 = Date.Now
                    odbcCmd.Parameters.Clear()
                    strSQL = "update " & TBLNAME_계정과목 & " set "
                    strSQL = strSQL & "계정코드=?"
                    Call addParam(odbcCmd, .계정코드)
                    strSQL = strSQL & ",계정명=?"
                    Call addParam(odbcCmd, .계정명)
                    strSQL = strSQL & ",계정표기명=?"
                    Call addParam(odbcCmd, .계정표기명)
                    strSQL = strSQL & ",차대변구분=?"
                    Call addParam(odbcCmd, .차대변구분)
                    strSQL = strSQL & ",그룹식별자코드=?"
                    Call addParam(odbcCmd, .그룹식별자코드)
                    strSQL = strSQL & ",그룹식별자=?"
                    Call addParam(odbcCmd, .그룹식별자)
                    strSQL = strSQL & ",분개과목여부=?"
                    Call addParam(odbcCmd, .분개과목여부)
                    strSQL = strSQL & ",보조장출력=?"
                    Call addParam(odbcCmd, .보조장출력)
                    strSQL = strSQL & ",재무제표항목=?"
                    Call addParam(odbcCmd, .재무제표항목)
                    strSQL = strSQL & ",재무제표라벨=?"
                    Call addParam(odbcCmd, .재무제표라벨)
                    strSQL = strSQL & ",비고=?"
                    Call addParam(odbcCmd, .비고)
                    strSQL = strSQL & ",내부계정코드=?"
                    Call addParam(odbcCmd, .내부계정코드)
                    strSQL = strSQL & ",계정대분류=?"
                    Call addParam(odbcCmd, .계정대분류)
                    strSQL = strSQL & ",수정가능여부=?"
                    Call addParam(odbcCmd, .수정가능여부)
                    strSQL = strSQL & ",폐기여부=?"
                    Call addParam(odbcCmd, .폐기여부)
                    ' The modification date is again a literal. Counting the WHERE key, the update
                    ' binds 17 parameters, in the order the "?" marks appear.
                    strSQL = strSQL & ",최종수정일자=" & cls공통.getStrDateFull(.최종수정일자, True)
                    strSQL = strSQL & ",최종수정자=?"
                    Call addParam(odbcCmd, .최종수정자)
                    strSQL = strSQL & " where " & strKey & "=?"
                    Call addParam(odbcCmd, strKeyVal)
                    odbcCmd.CommandText = strSQL
                End With
            End If

            ' Runs whichever INSERT or UPDATE was built above.
            odbcCmd.ExecuteNonQuery()

            '추가레코드의 ID값 얻기
            If bSucceed Then
                ' After an insert, the generated ID is fetched back by key because the column is
                ' filled by the database. checknull with "N" converts a NULL before CInt.
                odbcCmd.Parameters.Clear()
                odbcCmd.CommandText = "select ID from " & TBLNAME_계정과목 & " where " & strKey & "=?"
                Call addParam(odbcCmd, strKeyVal)
                odbcRd = odbcCmd.ExecuteReader()
                If odbcRd.HasRows Then
                    odbcRd.Read()
                    계정과목.ID = CInt(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("ID")), "N"))
                End If
                odbcRd.Close()
            End If

            odbcCmd.Dispose()

        Catch ex As Exception
            writeFlag = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return writeFlag
    End Function

    ''' <summary>
    ''' Alias that returns exactly what get계정과목레코드 returns for the same arguments.
    ''' </summary>
    Public Function read계정과목레코드(ByVal str계정코드 As String,
                                ByRef 계정과목 As cls계정과목) As Boolean
        read계정과목레코드 = get계정과목레코드(str계정코드, 계정과목)
    End Function

    ''' <summary>
    ''' Reads the account with key str계정코드 into 계정과목, including its category name and level from the
    ''' left-joined category table, then loads its opening balance. A blank or whitespace code
    ''' returns False without a query. A code with no row leaves the target's fields unchanged but
    ''' still runs the balance lookup.
    ''' </summary>
    Public Function get계정과목레코드(ByVal str계정코드 As String,
                                ByRef 계정과목 As cls계정과목) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Try
            ' This resets the current instance's data fields. The target object is the ByRef
            ' argument, which may or may not be this instance.
            initData()

            If Trim(str계정코드) = "" Then
                Return False
            End If

            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            Dim strSQL As String
            odbcCmd.Parameters.Clear()
            strSQL = "select 계정.*, 분류.계정대분류명, 분류.분류레벨"
            strSQL = strSQL & " from " & TBLNAME_계정과목 & " as 계정"
            strSQL = strSQL & " left join " & cls계정대분류.TBLNAME_계정대분류 & " as 분류 on 계정.계정대분류=분류.계정대분류"
            strSQL = strSQL & " where 계정.계정코드=?"
            Call addParam(odbcCmd, str계정코드)
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()

            If odbcRd.HasRows Then
                Dim strVal As String

                odbcRd.Read()

                With 계정과목
                    .계정코드 = cls공통.checknull(odbcRd(계정과목_기준키), "S")

                    .계정명 = cls공통.checknull(odbcRd("계정명"), "S")
                    .계정표기명 = cls공통.checknull(odbcRd("계정표기명"), "S")
                    ' An empty display name falls back to the account name.
                    If .계정표기명 = "" Then .계정표기명 = .계정명

                    .차대변구분 = cls공통.checknull(odbcRd("차대변구분"), "S")
                    .그룹식별자코드 = cls공통.checknull(odbcRd("그룹식별자코드"), "S")
                    .그룹식별자 = cls공통.checknull(odbcRd("그룹식별자"), "S")

                    .분개과목여부 = cls공통.checknull(odbcRd("분개과목여부"), "S")
                    .보조장출력 = cls공통.checknull(odbcRd("보조장출력"), "S")

                    .재무제표항목 = cls공통.checknull(odbcRd("재무제표항목"), "S")
                    .재무제표라벨 = cls공통.checknull(odbcRd("재무제표라벨"), "S")
                    ' An empty statement label also falls back to the account name.
                    If .재무제표라벨 = "" Then .재무제표라벨 = .계정명

                    .비고 = cls공통.checknull(odbcRd("비고"), "S")
                    .계정대분류 = cls공통.checknull(odbcRd("계정대분류"), "S")
                    .계정대분류명 = cls공통.checknull(odbcRd("계정대분류명"), "S")
                    .내부계정코드 = cls공통.checknull(odbcRd("내부계정코드"), "S")

                    .수정가능여부 = cls공통.checknull(odbcRd("수정가능여부"), "S")
                    .폐기여부 = cls공통.checknull(odbcRd("폐기여부"), "S")

                    .등록자 = cls공통.checknull(odbcRd("등록자"), "S")
                    ' The date is read as a string and parsed only when both the user and the date
                    ' are present. Otherwise the field keeps its earlier value, for example
                    ' 0001-01-01 after initData.
                    strVal = cls공통.checknull(odbcRd("등록일자"), "S")
                    If .등록자 <> "" And strVal <> "" Then
                        .등록일자 = Date.Parse(strVal)
                    End If

                    ' The last modifier is trimmed before the emptiness test, unlike 등록자.
                    .최종수정자 = Trim(cls공통.checknull(odbcRd("최종수정자"), "S"))
                    strVal = cls공통.checknull(odbcRd("최종수정일자"), "S")
                    If .최종수정자 <> "" And strVal <> "" Then
                        .최종수정일자 = Date.Parse(strVal)
                    End If

                    '확장속성
                    .분류레벨 = cls공통.checknull(odbcRd("분류레벨"), "N")

                End With
            End If
            odbcRd.Close()

            계정과목.계정일계.계정코드 = str계정코드
            bRet = 계정과목.계정일계.get기초잔액()

        Catch ex As Exception
            bRet = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Sets the retired flag of one account to "Y" or "N" without deleting it. The loaders then
    ''' include or skip the account by this flag. Zero matching rows is not treated as an error.
    ''' </summary>
    Public Function update폐기여부(ByVal str계정코드 As String, ByVal bVal As Boolean) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim str폐기여부 As String

        Try
            If bVal = True Then
                str폐기여부 = "Y"
            Else
                str폐기여부 = "N"
            End If

            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.Parameters.Clear()
            ' The flag is one of two fixed literals and is concatenated into the SQL. Only the key
            ' is bound as a parameter.
            odbcCmd.CommandText = "update " & TBLNAME_계정과목 & " set 폐기여부='" & str폐기여부 & "'" & " where 계정코드=?"
            Call addParam(odbcCmd, str계정코드)
            odbcCmd.ExecuteNonQuery()
            odbcCmd.Dispose()

        Catch ex As Exception
            bRet = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Sets 계정명, 계정표기명 and 재무제표라벨 to the fixed value 기타도서인쇄비 for the account whose code is that
    ''' same value. Because 계정코드 is the primary key, at most one row changes, and none if the
    ''' account does not exist.
    ''' </summary>
    Public Function update계정명_기타도서인쇄비() As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            Dim strSQL As String
            strSQL = "update " & TBLNAME_계정과목
            strSQL = strSQL & " set 계정명='기타도서인쇄비'"
            strSQL = strSQL & "    , 계정표기명='기타도서인쇄비'"
            strSQL = strSQL & "    , 재무제표라벨='기타도서인쇄비'"
            strSQL = strSQL & " where 계정코드='기타도서인쇄비'"
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            bRet = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Deletes an account only when its code is absent from 계정원장, 예금종류 and 거래처원장, checked in that
    ''' order. A match leaves through Exit Try with bRet still True, so the return value is True
    ''' both when the row is deleted and when a reference stops the delete. This routine does not
    ''' call the query gate.
    ''' </summary>
    Public Function delete레코드(ByVal str계정코드 As String) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim strSQL As String

        Try
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            '*CAUTION: 관련레코드 존재시 삭제금지
            odbcCmd.Parameters.Clear()
            ' Each reference check binds the code as its only parameter, closes the reader before
            ' leaving or continuing, and clears parameters before the next check.
            strSQL = "SELECT 계정코드 FROM " & cls계정원장.TBLNAME_계정원장
            strSQL = strSQL & " WHERE 계정코드=?"
            Call addParam(odbcCmd, str계정코드)
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()
            If odbcRd.HasRows Then
                odbcRd.Close()
                Exit Try
            End If
            odbcRd.Close()

            '*CAUTION: 관련레코드 존재시 삭제금지
            odbcCmd.Parameters.Clear()
            strSQL = "SELECT 계정코드 FROM " & cls예금종류.TBLNAME_예금종류
            strSQL = strSQL & " WHERE 계정코드=?"
            Call addParam(odbcCmd, str계정코드)
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()
            If odbcRd.HasRows Then
                odbcRd.Close()
                Exit Try
            End If
            odbcRd.Close()

            '*CAUTION: 관련레코드 존재시 삭제금지
            odbcCmd.Parameters.Clear()
            strSQL = "SELECT 계정코드 FROM " & cls거래처원장.TBLNAME_거래처원장
            strSQL = strSQL & " WHERE 계정코드=?"
            Call addParam(odbcCmd, str계정코드)
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()
            If odbcRd.HasRows Then
                odbcRd.Close()
                Exit Try
            End If
            odbcRd.Close()

            odbcCmd.Parameters.Clear()
            ' Reached only when none of the three tables references the code.
            strSQL = "delete from " & TBLNAME_계정과목 & " where 계정코드=?"
            Call addParam(odbcCmd, str계정코드)
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            bRet = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Moves every reference from str원본계정코드 to str대상계정코드 in 계정원장, 계정일계, 예금종류, 거래처원장 and, when
    ''' configured, the product master's sales-account column. It then renames the source account
    ''' row to the target code. Each UPDATE binds the target code first and the source code second,
    ''' matching "SET 계정코드=? WHERE 계정코드=?".
    ''' </summary>
    Public Function 계정코드변경(ByVal str원본계정코드 As String, ByVal str대상계정코드 As String) As Boolean
        Dim bRet As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim strSQL As String
        Dim bTargetCodeExist As Boolean

        Try
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            '계정원장 변경
            odbcCmd.Parameters.Clear()
            strSQL = "UPDATE " & cls계정원장.TBLNAME_계정원장
            strSQL = strSQL & " SET 계정코드=?"
            strSQL = strSQL & " WHERE 계정코드=?"
            Call addParam(odbcCmd, str대상계정코드)
            Call addParam(odbcCmd, str원본계정코드)
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

            '계정일계 변경
            odbcCmd.Parameters.Clear()
            strSQL = "UPDATE " & cls계정일계.TBLNAME_계정일계
            strSQL = strSQL & " SET 계정코드=?"
            strSQL = strSQL & " WHERE 계정코드=?"
            Call addParam(odbcCmd, str대상계정코드)
            Call addParam(odbcCmd, str원본계정코드)
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

            '예금종류 변경
            odbcCmd.Parameters.Clear()
            strSQL = "UPDATE " & cls예금종류.TBLNAME_예금종류
            strSQL = strSQL & " SET 계정코드=?"
            strSQL = strSQL & " WHERE 계정코드=?"
            Call addParam(odbcCmd, str대상계정코드)
            Call addParam(odbcCmd, str원본계정코드)
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

            '거래처원장 변경
            odbcCmd.Parameters.Clear()
            strSQL = "UPDATE " & cls거래처원장.TBLNAME_거래처원장
            strSQL = strSQL & " SET 계정코드=?"
            strSQL = strSQL & " WHERE 계정코드=?"
            Call addParam(odbcCmd, str대상계정코드)
            Call addParam(odbcCmd, str원본계정코드)
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()

            '상품마스터 매출계정코드 변경
            With Common.g_작업환경.m_cls상품마스터_필드정보
                ' The product master's table and column names come from the working environment
                ' and are concatenated as identifiers. When the column name is empty, this step is
                ' skipped.
                If .상품매출계정코드 <> "" Then
                    odbcCmd.Parameters.Clear()
                    strSQL = "UPDATE " & .테이블명
                    strSQL = strSQL & " SET " & .상품매출계정코드 & "=?"
                    strSQL = strSQL & " WHERE " & .상품매출계정코드 & "=?"
                    Call addParam(odbcCmd, str대상계정코드)
                    Call addParam(odbcCmd, str원본계정코드)
                    odbcCmd.CommandText = strSQL
                    odbcCmd.ExecuteNonQuery()
                End If
            End With

            '계정과목 변경
            bTargetCodeExist = False
            odbcCmd.Parameters.Clear()
            strSQL = "SELECT 계정코드 FROM " & TBLNAME_계정과목
            strSQL = strSQL & " WHERE 계정코드=?"
            Call addParam(odbcCmd, str대상계정코드)
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()
            If odbcRd.HasRows Then bTargetCodeExist = True
            odbcRd.Close()

            ' The target's existing account row is deleted before the rename because 계정코드 is the
            ' primary key. The merged account keeps the source row's other fields. For example,
            ' merging A into B moves A's ledger rows to B, drops B's old row and renames A's row
            ' to B.
            If bTargetCodeExist = True Then '대상계정과목 레코드 삭제
                odbcCmd.Parameters.Clear()
                strSQL = "DELETE FROM " & TBLNAME_계정과목
                strSQL = strSQL & " WHERE 계정코드=?"
                Call addParam(odbcCmd, str대상계정코드)
                odbcCmd.CommandText = strSQL
                odbcCmd.ExecuteNonQuery()
            End If


            ' Renames the source row. If the source code does not exist, no row changes, but the
            ' reference updates above have already run.
            odbcCmd.Parameters.Clear()
            strSQL = "UPDATE " & TBLNAME_계정과목
            strSQL = strSQL & " SET 계정코드=?"
            strSQL = strSQL & " WHERE 계정코드=?"
            Call addParam(odbcCmd, str대상계정코드)
            Call addParam(odbcCmd, str원본계정코드)
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()


        Catch ex As Exception
            bRet = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Proposes the next internal account code for a category as the largest existing 내부계정코드 in
    ''' that category plus 10, formatted as five digits. For example, category "3" with no accounts
    ''' gives 3010, or "03010". If the largest code converts to 3040, the result is "03050". It
    ''' returns True on success, leaving the code empty when the gate refuses.
    ''' </summary>
    Public Function get신규내부계정코드(ByVal str계정분류 As String, ByRef str신규내부계정코드 As String) As Boolean
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim strSQL As String
        Dim bRet As Boolean = False

        Try
            str신규내부계정코드 = ""

            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.Parameters.Clear()
            strSQL = "SELECT MAX(내부계정코드) AS MAX_ACCOUNT_CODE FROM " & TBLNAME_계정과목
            strSQL = strSQL & " WHERE 계정대분류=?"
            Call addParam(odbcCmd, str계정분류)
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()


            ' The seed is the category times 1000, so "3" gives 3000. It is replaced by the MAX
            ' query result when that result is not NULL. checknull with "N" must return
            ' something an Integer can take, because CInt is not applied to the MAX result.
            Dim nMax계정코드 As Integer = CInt(cls공통.checknull(str계정분류, "N")) * 1000
            If odbcRd.HasRows Then
                odbcRd.Read()
                ' MAX over zero rows still returns one row containing NULL, so HasRows alone
                ' cannot detect an empty category. The IsDBNull test keeps the seed in that case.
                If Not IsDBNull(odbcRd("MAX_ACCOUNT_CODE")) Then nMax계정코드 = cls공통.checknull(odbcRd("MAX_ACCOUNT_CODE"), "N")
            End If
            odbcRd.Close()

            nMax계정코드 = nMax계정코드 + 10
            ' The "00000" format pads to five digits. A value of 100000 or more is written with
            ' all its digits.
            str신규내부계정코드 = Format(nMax계정코드, "00000")

            bRet = True
        Catch ex As Exception
            bRet = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            ' This handler rethrows only ex.Message, unlike most routines here, which use
            ' ex.ToString.
            Throw New Exception(ex.Message())
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function

    ''' <summary>
    ''' Starting from the given number, probes upward by 1 until no row has that 내부계정코드, and returns
    ''' the first free value. For example, with 3010 and 3011 taken, an input of "3010" returns
    ''' 3012. A refused gate returns Nothing, which is 0 for an Integer. Non-numeric input fails in
    ''' CDbl and is rethrown.
    ''' </summary>
    Public Function get다음내부계정코드(ByVal n내부계정코드 As String) As Integer
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim strSQL As String
        Dim result As Integer = 0

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return Nothing
            End If

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            While True
                odbcCmd.Parameters.Clear()
                strSQL = "SELECT 내부계정코드 FROM " & TBLNAME_계정과목
                strSQL = strSQL & " WHERE 내부계정코드 = ?"
                ' The probe value is bound as a Double through AddWithValue directly, not through
                ' addParam, which only takes strings.
                odbcCmd.Parameters.AddWithValue("?", CDbl(n내부계정코드))

                odbcCmd.CommandText = strSQL
                odbcRd = odbcCmd.ExecuteReader()
                If odbcRd.HasRows = False Then
                    result = CInt(n내부계정코드)
                    odbcRd.Close()
                    Exit While
                End If
                ' The reader is closed before the loop reuses the command for the next candidate.
                odbcRd.Close()

                n내부계정코드 = CStr(CDbl(n내부계정코드) + 1)
            End While

        Catch ex As Exception
            result = 0
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.Message())
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return result
    End Function

    ''' <summary>
    ''' Appends one positional parameter, turning Nothing into an empty string. Every parameter is
    ''' named "?" and ODBC binds them by order, so callers must call this in exactly the order the
    ''' "?" marks appear in their SQL and clear the collection before building a new statement.
    ''' </summary>
    Private Shared Sub addParam(ByVal cmd As OdbcCommand, ByVal strVal As String)
        If strVal Is Nothing Then strVal = ""
        cmd.Parameters.AddWithValue("?", strVal)
    End Sub
End Class
