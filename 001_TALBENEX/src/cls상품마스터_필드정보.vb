' Defines, creates and reads a settings table in which each column of a product-attribute list
' holds a text value, with one row marked active by 사용여부='Y'. The two shared create methods build
' the same column layout under two table names, and they differ only in table and constraint name.
' The instance methods work only on the active row of the first table. get사용레코드 copies that row
' into the public string fields, update필드값 rewrites one column of it, and loadSpread lays it out
' vertically in a spreadsheet grid. Every query builds SQL text from the shared table-name fields,
' so any change to those names applies to every method and instance.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports System.Data.Odbc
Public Class cls상품마스터_필드정보

    Public Shared TBLNAME_상품정보_가져오기 As String = ""
    ''' <summary>
    ''' Shared and writable, so reassigning this name redirects create, select and update statements
    ''' for every instance at once.
    ''' </summary>
    Public Shared TBLNAME_상품마스터_필드정보 As String = "상품마스터_필드정보"
    Public Shared TBLNAME_상품마스터_필드정보_가져오기 As String = "상품마스터_필드정보_가져오기"

    ''' <summary>
    ''' Grid column indexes used by loadSpread: COL_대상 holds the stored value and COL_원본 holds the
    ''' database column name it came from.
    ''' </summary>
    Public Const COL_대상 As Integer = 0
    Public Const COL_원본 As Integer = 1

    ''' <summary>
    ''' Starts as "N", matching the column default, and get사용레코드 never assigns it.
    ''' </summary>
    Public 사용여부 As String = "N"
    ''' <summary>
    ''' These fields mirror the table columns one to one; get사用레코드 fills them trimmed from the
    ''' active row and leaves them untouched when no active row exists.
    ''' </summary>
    Public DB명 As String
    Public DB소유자 As String
    Public 테이블명 As String
    Public 상품분류코드 As String
    Public 상품분류명 As String
    Public 상품코드 As String
    Public 상품제조사 As String
    Public 상품모델명 As String
    Public 상품명 As String
    Public 상품규격 As String
    Public 상품단위 As String
    Public 상품설명 As String
    Public 상품검색키워드 As String
    Public 상품매입가격 As String
    Public 상품도매출가격 As String
    Public 상품소매출가격 As String
    Public 상품기초재고 As String
    Public 상품참고링크 As String
    Public 상품제조사상품링크 As String
    Public 상품제조사링크 As String
    Public 상품매출계정코드 As String
    Public 상품카드부가율 As String
    Public 상품등록자 As String
    Public 상품등록일자 As String
    Public 상품최종수정자 As String
    Public 상품최종수정일자 As String
    Public 상품단종여부 As String
    Public 상품단종자 As String
    Public 상품단종일자 As String
    Public 상품폐기여부 As String
    Public 상품최대주문허용수량 As String
    Public 상품현재고 As String
    Public SEQ As String


    ''' <summary>
    ''' Returns False only when DatabaseManager.g_canDoQuery refuses the screen; any error while
    ''' building or executing the CREATE TABLE, such as the table already existing, is caught
    ''' silently and the result stays True, so True does not prove the table was created.
    ''' </summary>
    Public Shared Function create상품마스터_필드정보(ByVal scrid As String) As Boolean
        Dim bool As Boolean = True
        Dim odbccmd As OdbcCommand
        Dim reader As OdbcDataReader
        Dim SQL As String

        Try


            If DatabaseManager.g_canDoQuery(scrid) = False Then
                ' Style 64 shows an information icon; the early return comes before setodbcCmd, so
                ' no command is left to reset.
                MsgBox("잠시 후에 다시 시도하여주십시오.", 64)
                Return False
            End If
            '/////////////////////////////////////////////////////////////////////

            DatabaseManager.setodbcCmd(odbccmd, reader)

            SQL = "CREATE TABLE " & TBLNAME_상품마스터_필드정보 & "("
            ' Only the identity syntax differs by database: MySQL needs AUTO_INCREMENT and any
            ' other value of DB종류 gets the SQL Server style IDENTITY(1,1).
            If (Common.g_작업환경.DB종류 = "MYSQL") Then
                SQL = SQL & "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                SQL = SQL & "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            SQL = SQL & vbTab & "사용여부    char (1)  NULL DEFAULT 'N',"
            ' 설정ID exists only in the table; no field of this class holds it and get사용레코드 skips
            ' it, but loadSpread still shows it because it lists every column except ID.
            SQL = SQL & "    설정ID      varchar(50) null," '20140818추가
            SQL = SQL & vbTab & "DB명        varchar (255)  NULL ,"
            SQL = SQL & vbTab & "DB소유자    varchar (64)  NULL ,"
            SQL = SQL & vbTab & "테이블명    varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품분류코드 varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품분류명  varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품코드    varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품제조사  varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품모델명  varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품명      varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품규격    varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품단위    varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품설명    varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품검색키워드  varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품매입가격    varchar (64) NULL ,"
            SQL = SQL & vbTab & "상품도매출가격  varchar (64) NULL ,"
            SQL = SQL & vbTab & "상품소매출가격  varchar (64) NULL ,"
            SQL = SQL & vbTab & "상품기초재고    varchar (64) NULL ,"
            SQL = SQL & vbTab & "상품참고링크    varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품제조사상품링크 varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품제조사링크 varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품매출계정코드 varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품카드부가율  varchar (64) NULL ,"
            SQL = SQL & vbTab & "상품등록자      varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품등록일자    varchar (64) NULL ,"
            SQL = SQL & vbTab & "상품최종수정자  varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품최종수정일자 varchar (64) NULL ,"
            SQL = SQL & vbTab & "상품단종여부    varchar (64)  NULL,"
            SQL = SQL & vbTab & "상품단종일자    varchar (64) NULL ,"
            SQL = SQL & vbTab & "상품단종자      varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품폐기여부    varchar (64)  NULL,"
            SQL = SQL & vbTab & "상품최대주문허용수량 varchar (64) NULL ,"
            SQL = SQL & vbTab & "상품현재고      varchar (64)  NULL,"
            SQL = SQL & vbTab & "SEQ             varchar (64)  NULL,"
            ' The unique constraint name is written per table (…_U1 here, …_가져오기_U1 in the
            ' sibling) so the two tables do not collide on constraint names.
            SQL = SQL & " CONSTRAINT 상품마스터_필드정보_U1 UNIQUE (ID)"
            ' g_strCHARSET is appended straight after the closing parenthesis, so it must be
            ' table-option text or empty.
            SQL = SQL & ")" & DatabaseManager.g_strCHARSET

            odbccmd.CommandText = SQL
            odbccmd.ExecuteNonQuery()

        Catch Ex As Exception
        End Try

        ' Runs after the Try on both the success and the swallowed-error path, releasing the
        ' command set up above.
        DatabaseManager.resetodbcCmd(odbccmd, reader)

        Return bool

    End Function

    ''' <summary>
    ''' Same column list as create상품마스터_필드정보; a column added to one statement has to be added to the
    ''' other, and to the field list and get사용레코드, to keep the layouts aligned.
    ''' </summary>
    Public Shared Function create상품마스터_필드정보_가져오기(ByVal scrid As String) As Boolean
        Dim bool As Boolean = True
        Dim odbccmd As OdbcCommand
        Dim reader As OdbcDataReader
        Dim SQL As String

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", 64)
                Return False
            End If
            '/////////////////////////////////////////////////////////////////////

            DatabaseManager.setodbcCmd(odbccmd, reader)

            SQL = "CREATE TABLE " & TBLNAME_상품마스터_필드정보_가져오기 & "("
            If (Common.g_작업환경.DB종류 = "MYSQL") Then
                SQL = SQL & "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                SQL = SQL & "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            SQL = SQL & vbTab & "사용여부    char (1)  NULL DEFAULT 'N',"
            SQL = SQL & "    설정ID      varchar(50) null," '20140818추가
            SQL = SQL & vbTab & "DB명        varchar (255)  NULL ,"
            SQL = SQL & vbTab & "DB소유자    varchar (64)  NULL ,"
            SQL = SQL & vbTab & "테이블명    varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품분류코드 varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품분류명  varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품코드    varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품제조사  varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품모델명  varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품명      varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품규격    varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품단위    varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품설명    varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품검색키워드  varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품매입가격    varchar (64) NULL ,"
            SQL = SQL & vbTab & "상품도매출가격  varchar (64) NULL ,"
            SQL = SQL & vbTab & "상품소매출가격  varchar (64) NULL ,"
            SQL = SQL & vbTab & "상품기초재고    varchar (64) NULL ,"
            SQL = SQL & vbTab & "상품참고링크    varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품제조사상품링크 varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품제조사링크 varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품매출계정코드 varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품카드부가율  varchar (64) NULL ,"
            SQL = SQL & vbTab & "상품등록자      varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품등록일자    varchar (64) NULL ,"
            SQL = SQL & vbTab & "상품최종수정자  varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품최종수정일자 varchar (64) NULL ,"
            SQL = SQL & vbTab & "상품단종여부    varchar (64)  NULL,"
            SQL = SQL & vbTab & "상품단종일자    varchar (64) NULL ,"
            SQL = SQL & vbTab & "상품단종자      varchar (64)  NULL ,"
            SQL = SQL & vbTab & "상품폐기여부    varchar (64)  NULL,"
            SQL = SQL & vbTab & "상품최대주문허용수량 varchar (64) NULL ,"
            SQL = SQL & vbTab & "상품현재고      varchar (64)  NULL,"
            SQL = SQL & vbTab & "SEQ             varchar (64)  NULL,"
            SQL = SQL & " CONSTRAINT 상품마스터_필드정보_가져오기_U1 UNIQUE (ID)"
            SQL = SQL & ")" & DatabaseManager.g_strCHARSET

            odbccmd.CommandText = SQL
            odbccmd.ExecuteNonQuery()

        Catch Ex As Exception
        End Try

        DatabaseManager.resetodbcCmd(odbccmd, reader)

        Return bool

    End Function

    ''' <summary>
    ''' Sets one column on every row whose 사용여부 is 'Y' and returns True even when no row matches.
    ''' str필드명 is spliced into the SQL text, so it must be an exact column name, while the value
    ''' goes through a parameter. A Nothing value is stored as an empty string. On failure it
    ''' reports through Common.disErrMsg and returns False.
    ''' </summary>
    Public Function update필드값(ByVal scrid As String, ByVal str필드명 As String, ByVal str필드값 As String) As Boolean

        Dim rc As Boolean = True
        Dim odbccmd As OdbcCommand
        Dim reader As OdbcDataReader

        Dim SQL As String
        Dim Ex As Exception

        Try

            DatabaseManager.setodbcCmd(odbccmd, reader)

            SQL = "UPDATE " & TBLNAME_상품마스터_필드정보
            SQL = SQL & " SET " & str필드명 & "=?"
            SQL = SQL & " WHERE 사용여부='" & "Y" & "'"

            odbccmd.CommandText = SQL
            ' ODBC binds "?" markers by position, so the "@필드값" name carries no meaning; only this
            ' single parameter's order matters.
            odbccmd.Parameters.Clear()
            odbccmd.Parameters.AddWithValue("@필드값", If(str필드값, ""))
            odbccmd.ExecuteNonQuery()
        Catch Ex
            rc = False
            DatabaseManager.resetodbcCmd(odbccmd, reader)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", Ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(odbccmd, reader)

        Return rc

    End Function

    ''' <summary>
    ''' Loads the first row with 사용여부='Y' into the instance fields. Every column named below must
    ''' exist, because GetOrdinal throws on a missing name and the whole load then fails with a
    ''' style-16 (critical) message box and a False result. With no active row nothing changes and
    ''' True is returned.
    ''' </summary>
    Public Function get사용레코드() As Boolean
        Dim bool As Boolean = True
        Dim odbccmd As OdbcCommand
        Dim reader As OdbcDataReader

        Try

            DatabaseManager.setodbcCmd(odbccmd, reader)
            odbccmd.CommandText = "select * from " & TBLNAME_상품마스터_필드정보 & " where 사용여부='Y'"

            reader = odbccmd.ExecuteReader
            If reader.HasRows Then
                ' Only one Read: if several rows are marked 'Y', the first one the database
                ' returns wins and the rest are ignored.
                reader.Read()

                ' Each value passes through cls공통.checknull with "S" and is then trimmed, so
                ' padded database text is stored without surrounding spaces.
                DB명 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("DB명")), "S"))
                DB소유자 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("DB소유자")), "S"))
                테이블명 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("테이블명")), "S"))
                상품분류코드 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품분류코드")), "S"))
                상품분류명 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품분류명")), "S"))
                상품코드 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품코드")), "S"))
                상품제조사 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품제조사")), "S"))
                상품모델명 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품모델명")), "S"))
                상품명 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품명")), "S"))
                상품규격 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품규격")), "S"))
                상품단위 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품단위")), "S"))
                상품설명 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품설명")), "S"))
                상품검색키워드 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품검색키워드")), "S"))
                상품매입가격 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품매입가격")), "S"))
                상품도매출가격 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품도매출가격")), "S"))
                상품소매출가격 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품소매출가격")), "S"))
                상품기초재고 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품기초재고")), "S"))
                상품참고링크 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품참고링크")), "S"))
                상품제조사상품링크 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품제조사상품링크")), "S"))
                상품제조사링크 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품제조사링크")), "S"))
                상품매출계정코드 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품매출계정코드")), "S"))
                상품카드부가율 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품카드부가율")), "S"))
                상품등록자 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품등록자")), "S"))
                상품등록일자 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품등록일자")), "S"))
                상품최종수정자 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품최종수정자")), "S"))
                상품최종수정일자 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품최종수정일자")), "S"))
                상품단종여부 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품단종여부")), "S"))
                상품단종일자 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품단종일자")), "S"))
                상품단종자 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품단종자")), "S"))
                상품폐기여부 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품폐기여부")), "S"))
                상품최대주문허용수량 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품최대주문허용수량")), "S"))
                상품현재고 = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("상품현재고")), "S"))
                SEQ = Trim(cls공통.checknull(reader.GetValue(reader.GetOrdinal("SEQ")), "S"))

            End If
            ' Reader and command are closed here on success; the resetodbcCmd call after the Try
            ' runs on both paths.
            reader.Close()
            odbccmd.Dispose()

        Catch Ex As Exception
            bool = False
            MsgBox(Ex.ToString, 16)
        End Try
        DatabaseManager.resetodbcCmd(odbccmd, reader)

        Return bool

    End Function
    ''' <summary>
    ''' Shows the active row transposed: each table column except ID becomes one grid row, with its
    ''' value in COL_대상 and its name in COL_원본. With the layout created above, ID plus 35 other
    ''' columns give 35 grid rows in SELECT * column order, starting with 사용여부. Returns False and
    ''' reports through Common.disErrMsg on any error.
    ''' </summary>
    Public Function loadSpread(ByVal scrid As String, ByRef spread As FpSpread) As Boolean

        Dim bool As Boolean = True
        Dim Ex As Exception

        Dim da As New OdbcDataAdapter
        Dim cmd As OdbcCommand
        Dim row As DataRow
        Dim dt As New DataTable
        Dim sheet As SheetView

        Dim c As Integer, r As Integer
        Dim reader As OdbcDataReader

        Dim loadrow As Integer
        Dim rowcount As Integer
        Dim SQL As String

        Try
            sheet = spread.ActiveSheet
            ' Emptying the sheet first means the AddRows check below grows the grid by exactly one
            ' row per shown column.
            sheet.RowCount = 0
            DatabaseManager.setodbcCmd(cmd, reader)
            SQL = "SELECT * FROM " & TBLNAME_상품마스터_필드정보
            SQL = SQL & " WHERE 사용여부='Y'"
            cmd.CommandText = SQL
            da.SelectCommand = cmd
            dt.Clear()
            da.Fill(dt)

            loadrow = 0

            rowcount = dt.Rows.Count

            ' Capping at 1 shows only the first active row, consistent with get사용레코드; with no
            ' active row the grid stays empty and True is returned.
            If rowcount > 1 Then rowcount = 1
            For r = 0 To rowcount - 1
                row = dt.Rows(r)
                For c = 0 To dt.Columns.Count - 1
                    ' ID is skipped, so grid row indexes run one behind the DataTable column
                    ' indexes: column 1 lands on grid row 0.
                    If (Trim(cls공통.checknull(dt.Columns(c).ColumnName, "S")) <> "ID") Then

                        ' Because loadrow rises by one per shown column and the sheet started at
                        ' zero rows, this always adds one row, at the end.
                        If loadrow >= sheet.RowCount Then
                            sheet.AddRows(loadrow, 1)
                        End If

                        sheet.Cells(loadrow, COL_대상).Text = cls공통.checknull(row(c), "S")
                        sheet.Cells(loadrow, COL_원본).Text = cls공통.checknull(dt.Columns(c).ColumnName, "S")

                        ' The 사용여부 value cell is locked so this grid does not edit the active
                        ' flag, while the other value cells stay open for editing.
                        If sheet.Cells(loadrow, COL_원본).Text = "사용여부" Then
                            sheet.Cells(loadrow, COL_대상).Locked = True
                        End If

                        loadrow = loadrow + 1
                    End If
                Next
            Next

            ' Releases the filled rows and drops the local sheet reference. The spread passed in
            ' keeps its loaded cells.
            dt.Clear()
            sheet = Nothing

        Catch Ex
            bool = False
            DatabaseManager.resetodbcCmd(cmd, reader)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", Ex, 0)
        End Try
        DatabaseManager.resetodbcCmd(cmd, reader)
        Return bool
    End Function

End Class
