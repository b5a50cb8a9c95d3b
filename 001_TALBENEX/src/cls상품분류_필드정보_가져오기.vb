' Keeps one settings row in the 상품분류_필드정보 table: a database name, an owner, a table name and six
' text values stored under 분류코드, 분류명, 분류단계, 상위코드, 폐기여부 and SEQ. createTable builds the table.
' read레코드 loads the first row with a given 사용여부 into the public fields. update필드값 changes one
' column on every row whose 사용여부 is 'Y'. loadSpread turns the first such row into a two-column
' grid with one grid row per table column. All four methods share the table name TBLNAME_필드정보, get
' their command from DatabaseManager.setodbcCmd and release it with DatabaseManager.resetodbcCmd.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.Odbc
Public Class cls상품분류_필드정보_가져오기
    Public Const clsName = "상품분류_필드정보"
    Public scrid As String
    Public ID As Long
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

    ''' <summary>
    ''' Grid column indexes used by loadSpread: column 0 holds a stored value and column 1 holds the
    ''' name of the table column it came from.
    ''' </summary>
    Public Const COL_대상 As Integer = 0
    Public Const COL_원본 As Integer = 1


    Public Shared TBLNAME_필드정보 As String = "상품분류_필드정보"
    Public Shared TBLNAME_상품분류_가져오기 As String = ""

    ''' <summary>
    ''' Stores the screen id and then calls initData, so a new object starts with the same defaults
    ''' that read레코드 resets to.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        MyBase.New()
        scrid = ""
        scrid = scr_id

        Call initData()
    End Sub
    ''' <summary>
    ''' Sets ID to 0, both 사용여부 and 폐기여부 to "N" and every other field to an empty string; when
    ''' read레코드 finds no row, these defaults are what the caller sees.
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
    ''' If DatabaseManager.g_canDoQuery refuses, the function shows a message and returns False
    ''' before any command is created; otherwise it builds and runs a CREATE TABLE.
    ''' </summary>
    Public Shared Function createTable(ByVal scrid As String) As Boolean
        createTable = True
        Dim odbcCmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim SQL As String

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", 64)
                createTable = False
                Exit Function
            End If

            DatabaseManager.setodbcCmd(odbcCmd, rd)
            SQL = "CREATE TABLE " & TBLNAME_필드정보 & "("


            ' Only the ID column's syntax depends on the database kind: "MYSQL" gets
            ' AUTO_INCREMENT, and any other value gets IDENTITY(1,1).
            Select Case Common.g_작업환경.DB종류
                Case "MYSQL"
                    SQL = SQL & "ID      INTEGER NOT NULL AUTO_INCREMENT,"
                Case Else
                    SQL = SQL & "ID      INTEGER IDENTITY(1,1) NOT NULL,"
            End Select

            SQL = SQL & "사용여부        CHAR(1)         null DEFAULT 'N',"
            SQL = SQL & "설정ID          varchar(50)     not null,"

            SQL = SQL & "DB명            VARCHAR(255)    null DEFAULT '',"
            SQL = SQL & "DB소유자        VARCHAR(64)     null DEFAULT '',"
            SQL = SQL & "테이블명        VARCHAR(64)     null DEFAULT '',"
            SQL = SQL & "분류코드        VARCHAR(64)     NULL DEFAULT '',"
            SQL = SQL & "분류명          VARCHAR(64)     NULL DEFAULT '',"
            SQL = SQL & "분류단계        VARCHAR(64)     NULL DEFAULT '',"
            SQL = SQL & "상위코드        VARCHAR(64)     NULL DEFAULT '',"
            SQL = SQL & "폐기여부        VARCHAR(64)     NULL DEFAULT '',"
            SQL = SQL & "SEQ             VARCHAR(64)     NULL DEFAULT '',"

            ' 설정ID is the primary key and is NOT NULL, while the generated ID is only UNIQUE, so
            ' each setting ID can appear in at most one row.
            SQL = SQL & "CONSTRAINT 상품분류_필드정보_PK PRIMARY KEY (설정ID),"
            SQL = SQL & "CONSTRAINT 상품분류_필드정보_U1 UNIQUE (ID)"
            SQL = SQL & ")" & DatabaseManager.g_strCHARSET

            odbcCmd.CommandText = SQL
            odbcCmd.ExecuteNonQuery()
            createTable = True
        Catch ex As Exception
        End Try
        ' Runs after the Try block, so the command is released both after success and after a
        ' caught exception.
        DatabaseManager.resetodbcCmd(odbcCmd, rd)
    End Function

    ''' <summary>
    ''' Filters on 사용여부 (default "Y") and reads only the first matching row. It returns True even
    ''' when nothing matches, leaving the initData defaults in place. Any error releases the command
    ''' and is rethrown as a new Exception carrying the original text.
    ''' </summary>
    Public Function read레코드(Optional ByVal str사용여부 As String = "Y") As Boolean
        read레코드 = False
        Dim SQL As String
        Dim odbcCmd As OdbcCommand
        Dim rd As OdbcDataReader

        Try
            Call initData()

            DatabaseManager.setodbcCmd(odbcCmd, rd)
            SQL = "SELECT * FROM " & TBLNAME_필드정보

            SQL = SQL & " WHERE 사용여부=?"

            odbcCmd.CommandText = SQL
            odbcCmd.Parameters.Clear()
            ' If(...,"") turns Nothing into an empty string. ODBC binds ? placeholders by
            ' position, so the "@사용여부" name is only a label.
            odbcCmd.Parameters.AddWithValue("@사용여부", If(str사용여부, ""))
            rd = odbcCmd.ExecuteReader()

            If rd.HasRows Then
                rd.Read()
                ID = CLng(cls공통.checknull(rd("ID"), "L"))
                사용여부 = cls공통.checknull(rd("사용여부"), "S")
                설정ID = cls공통.checknull(rd("설정ID"), "S")

                DB명 = cls공통.checknull(rd("DB명"), "S")
                DB소유자 = cls공통.checknull(rd("DB소유자"), "S")

                테이블명 = cls공통.checknull(rd("테이블명"), "S")
                분류코드 = cls공통.checknull(rd("분류코드"), "S")
                분류명 = cls공통.checknull(rd("분류명"), "S")
                분류단계 = cls공통.checknull(rd("분류단계"), "S")
                상위코드 = cls공통.checknull(rd("상위코드"), "S")
                폐기여부 = cls공통.checknull(rd("폐기여부"), "S")
                SEQ = cls공통.checknull(rd("SEQ"), "S")

            End If
            rd.Close()
            read레코드 = True
        Catch ex As System.Exception
            read레코드 = False
            DatabaseManager.resetodbcCmd(odbcCmd, rd)
            Throw New System.Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, rd)
    End Function

    ''' <summary>
    ''' Only the value is bound as a parameter; str필드명 is joined into the SQL text, so it must be an
    ''' actual column name of the table. The change applies to every row with 사용여부='Y', and any
    ''' error is rethrown after the command is released.
    ''' </summary>
    Public Function update필드값(ByVal scrid As String, ByVal str필드명 As String, ByVal str필드값 As String) As Boolean
        update필드값 = True
        Dim odbcCmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim SQL As String

        Try
            DatabaseManager.setodbcCmd(odbcCmd, rd)
            SQL = "UPDATE " & TBLNAME_필드정보

            SQL = SQL & " SET " & str필드명 & "=?"
            SQL = SQL & " WHERE 사용여부='Y'"

            odbcCmd.CommandText = SQL
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@필드값", If(str필드값, ""))
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
            update필드값 = False
            DatabaseManager.resetodbcCmd(odbcCmd, rd)
            Throw New System.Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(odbcCmd, rd)
    End Function


    ''' <summary>
    ''' Clears the sheet, then loads the rows with 사용여부='Y' into a DataTable and lists the columns
    ''' of the first row vertically. For example, the 12 columns made by createTable give 11 grid
    ''' rows (사용여부 through SEQ), because ID is skipped.
    ''' </summary>
    Public Function loadSpread(ByVal scrid As String, ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim da As New OdbcDataAdapter

        Dim odbcCmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim i As Integer
        Dim DT As New DataTable
        Dim row As DataRow
        Dim cntRecord As Integer
        Dim nRowCount As Integer
        Dim j As Integer

        Dim SQL As String

        Try
            With spread.ActiveSheet
                .RowCount = 0
                DatabaseManager.setodbcCmd(odbcCmd, rd)
                SQL = "SELECT * FROM " & TBLNAME_필드정보
                SQL = SQL & " WHERE 사용여부='Y'"

                odbcCmd.CommandText = SQL
                da.SelectCommand = odbcCmd
                DT.Clear()
                da.Fill(DT)

                cntRecord = 0

                nRowCount = DT.Rows.Count
                ' Caps the loop at one record, so any further rows with 사용여부='Y' are ignored.
                If nRowCount > 1 Then
                    nRowCount = 1
                End If
                For i = 0 To nRowCount - 1
                    row = DT.Rows(i)
                    For j = 0 To DT.Columns.Count - 1
                        ' ID columns are skipped by the empty Then branch, so the grid shows only
                        ' values that can be edited.
                        If Trim(cls공통.checknull(DT.Columns(j).ColumnName, "S")) = "ID" Then
                        Else
                            ' RowCount was reset to 0, so each pass adds exactly one row at the
                            ' end of the sheet.
                            If cntRecord >= .RowCount Then
                                .AddRows(cntRecord, 1)
                            End If

                            .Cells(cntRecord, COL_대상).Text = cls공통.checknull(row.Item(j), "S")
                            .Cells(cntRecord, COL_원본).Text = cls공통.checknull(DT.Columns(j).ColumnName, "S")
                            ' Only the 사용여부 value cell is locked against editing; the cell locking
                            ' of every other value is left unchanged.
                            If .Cells(cntRecord, COL_원본).Text = "사용여부" Then
                                .Cells(cntRecord, COL_대상).Locked = True
                            End If
                            cntRecord = cntRecord + 1
                        End If

                    Next
                Next
                DT.Clear()
                loadSpread = True
            End With
        Catch ex As System.Exception
            loadSpread = False
            DatabaseManager.resetodbcCmd(odbcCmd, rd)
            Throw New System.Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(odbcCmd, rd)
    End Function

End Class
