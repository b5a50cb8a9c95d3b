' Keeps one row of a product-category field-mapping table in public fields and moves it between
' the database and a FarPoint grid. createTable builds the table; read레코드 loads the first row
' matching a usage flag; update필드값 changes one column on the active rows; loadSpread shows the
' active row in the grid. Each database method gets its command and reader from setodbcCmd and
' releases them with resetodbcCmd. Database errors in the last three are rethrown as a new
' Exception carrying the full error text.
Imports System.Data.Odbc

Public Class cls상품분류_필드정보
    Public Const clsName As String = "상품분류_필드정보"

    Public scrid As String = ""

    ''' <summary>
    ''' Grid column indices used by loadSpread: column 0 holds each stored value and column 1 holds
    ''' the database column name it came from.
    ''' </summary>
    Public Const COL_대상 As Int32 = 0
    Public Const COL_원본 As Int32 = 1

    Public ID As Int64
    Public 사용여부 As String
    Public 설정ID As String
    Public DB명 As String
    Public DB소유자 As String
    Public 테이블명 As String
    Public 분류코드 As String
    Public 분류명 As String
    Public 분류단계 As String
    Public 상위코드 As String
    Public 폐기여부 As String
    Public SEQ As String

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        Call initData()
    End Sub

    ''' <summary>
    ''' Resets every field to its default: ID 0, 사용여부 and 폐기여부 "N", all others empty. read레코드 calls
    ''' this first, so a query with no rows leaves these defaults in place.
    ''' </summary>
    Public Sub initData()
        With Me
            .ID = 0
            .사용여부 = "N"
            .설정ID = ""
            .DB명 = ""
            .DB소유자 = ""
            .테이블명 = ""
            .분류코드 = ""
            .분류명 = ""
            .분류단계 = ""
            .상위코드 = ""
            .폐기여부 = "N"
            .SEQ = ""
        End With
    End Sub
    ''' <summary>
    ''' Shared table name used by every SQL statement in this class.
    ''' </summary>
    Public Shared TBLNAME_필드정보 As String = "상품분류_필드정보_매핑"
    ''' <summary>
    ''' Returns False only when g_canDoQuery refuses. A failed CREATE, for example when the table
    ''' already exists, is caught silently and still returns True.
    ''' </summary>
    Public Shared Function createTable(ByVal scrid As String) As Boolean
        createTable = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strSQL As String
        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation, Nothing)
                Return False
            End If
            Call setodbcCmd(cmd, dr)

            strSQL = "CREATE TABLE " & TBLNAME_필드정보 & "("
            ' MYSQL gets AUTO_INCREMENT. Any other DB종류 value gets the IDENTITY(1,1) form.
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    strSQL &= "ID      INTEGER NOT NULL AUTO_INCREMENT,"
                Case Else
                    strSQL &= "ID      INTEGER IDENTITY(1,1) NOT NULL,"
            End Select

            strSQL &= "사용여부        CHAR(1)         null DEFAULT 'N',"
            strSQL &= "설정ID          varchar(50)     not null,"
            strSQL &= "DB명            VARCHAR(255)    null DEFAULT '',"
            strSQL &= "DB소유자        VARCHAR(64)     null DEFAULT '',"
            strSQL &= "테이블명        VARCHAR(64)     null DEFAULT '',"
            strSQL &= "분류코드        VARCHAR(64)     NULL DEFAULT '',"
            strSQL &= "분류명          VARCHAR(64)     NULL DEFAULT '',"
            strSQL &= "분류단계        VARCHAR(64)     NULL DEFAULT '',"
            strSQL &= "상위코드        VARCHAR(64)     NULL DEFAULT '',"
            strSQL &= "폐기여부        VARCHAR(64)     NULL DEFAULT '',"
            strSQL &= "SEQ             VARCHAR(64)     NULL DEFAULT '',"
            ' The primary key is 설정ID, so each configuration ID can have at most one row. ID is
            ' only required to be unique.
            strSQL &= "CONSTRAINT 상품분류_필드정보_매핑_PK PRIMARY KEY (설정ID),"
            strSQL &= "CONSTRAINT 상품분류_필드정보_매핑_U1 UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis as a table option.
            strSQL &= (")" & g_strCHARSET)

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            createTable = True
        Catch ex As Exception
        End Try
        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Reads only the first row returned. With no ORDER BY, the database decides which row that is
    ''' when several share the flag. Returns True whether or not a row was found.
    ''' </summary>
    Public Function read레코드(Optional ByVal str사용여부 As String = "Y") As Boolean
        read레코드 = False
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strSQL As String
        Try
            Call initData()

            Call setodbcCmd(cmd, dr)

            strSQL = "SELECT * FROM " & TBLNAME_필드정보
            strSQL &= " WHERE 사용여부=?"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@사용여부", str사용여부)
            dr = cmd.ExecuteReader
            ' With no rows, the fields keep the defaults set by initData above.
            If dr.HasRows = True Then
                dr.Read()
                Me.ID = checknull(dr("ID"), "L")
                Me.사용여부 = checknull(dr("사용여부"), "S")
                Me.설정ID = checknull(dr("설정ID"), "S")
                Me.DB명 = checknull(dr("DB명"), "S")
                Me.DB소유자 = checknull(dr("DB소유자"), "S")
                Me.테이블명 = checknull(dr("테이블명"), "S")
                Me.분류코드 = checknull(dr("분류코드"), "S")
                Me.분류명 = checknull(dr("분류명"), "S")
                Me.분류단계 = checknull(dr("분류단계"), "S")
                Me.상위코드 = checknull(dr("상위코드"), "S")
                Me.폐기여부 = checknull(dr("폐기여부"), "S")
                Me.SEQ = checknull(dr("SEQ"), "S")
            End If
            dr.Close()
            cmd.Parameters.Clear()

            read레코드 = True
        Catch ex As Exception
            read레코드 = False
            resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' str필드명 is concatenated into the SQL as a column name, so it must match a real column. Only
    ''' the value is passed as a parameter. Every row with 사용여부='Y' is updated.
    ''' </summary>
    Public Function update필드값(ByVal scrid As String, ByVal str필드명 As String, ByVal str필드값 As String) As Boolean
        update필드값 = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strSQL As String
        Try
            Call setodbcCmd(cmd, dr)

            strSQL = "UPDATE " & TBLNAME_필드정보
            strSQL &= (" SET " & str필드명 & "=?")
            strSQL &= " WHERE 사용여부='Y'"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            ' ODBC binds "?" placeholders by position, so the "@" name given here does not affect
            ' binding.
            cmd.Parameters.AddWithValue("@" & str필드명, str필드값)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
        Catch ex As Exception
            update필드값 = False
            resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, dr)
    End Function

    Public Function loadSpread(ByVal scrid As String, ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim dadpt As New OdbcDataAdapter
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strSQL As String
        Try
            With spread.ActiveSheet
                ' Clears the grid first, because rows are added on demand below.
                .RowCount = 0

                Call setodbcCmd(cmd, dr)

                strSQL = "SELECT * FROM " & TBLNAME_필드정보
                strSQL &= " WHERE 사용여부='Y'"

                cmd.CommandText = strSQL
                dadpt.SelectCommand = cmd

                Dim dt As New DataTable
                Dim dl As DataRow
                Dim ix As Integer
                Dim icnt As Integer
                Dim c As Integer
                dt.Clear()

                dadpt.Fill(dt)
                Dim i As Integer
                i = 0
                icnt = dt.Rows.Count
                ' Caps the loop at one row, so at most the first active row is shown even if
                ' several exist.
                If icnt > 1 Then icnt = 1

                For ix = 0 To icnt - 1
                    dl = dt.Rows.Item(ix)
                    For c = 0 To dt.Columns.Count - 1
                        ' Each column except ID becomes one grid row. The 12 columns created by
                        ' createTable therefore give 11 grid rows.
                        If Trim(checknull(dt.Columns(c).ColumnName, "S")) <> "ID" Then
                            ' i counts grid rows written. Because RowCount started at 0, a new row
                            ' is added before each write.
                            If i >= .RowCount Then
                                .AddRows(i, 1)
                            End If
                            .Cells(i, cls상품분류_필드정보.COL_대상).Text = checknull(dl(c), "S")
                            .Cells(i, cls상품분류_필드정보.COL_원본).Text = checknull(dt.Columns(c).ColumnName, "S")

                            ' Locks the 사용여부 value cell, since that flag selects the row that
                            ' every query here reads or updates.
                            If .Cells(i, cls상품분류_필드정보.COL_원본).Text = "사용여부" Then
                                .Cells(i, cls상품분류_필드정보.COL_대상).Locked = True
                            End If

                            i += 1
                        End If
                    Next
                Next
                dt.Clear()
                ' Returns True even when no active row exists, which leaves the grid empty.
                loadSpread = True
            End With
        Catch ex As Exception
            loadSpread = False
            resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, dr)

    End Function
End Class
