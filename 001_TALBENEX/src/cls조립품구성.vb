' Stores the parts layout of an assembly class: which part classes go into it and in what order.
' Each row is keyed by the assembly class code and a part order number. Instance fields hold one
' row, and the write, dispose-flag, delete and read methods use those fields as the row key and
' values. The loader methods join to the product-class table to fill spreadsheet sheets and combo
' cells with "name=code" text. Every query is built per DB kind (MySQL versus other servers) and
' runs on a command obtained through setodbcCmd, which resetodbcCmd releases.
Imports Microsoft.VisualBasic
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports CrystalDecisions.Shared
''' <summary>
''' One instance carries a single row's values. Set 조립품분류코드, and for most calls 부품분류순서, before
''' calling a method that reads or writes the table.
''' </summary>
Public Class cls조립품구성
    Public Const clsName As String = "조립품구성"

    ''' <summary>
    ''' Passed to g_canDoQuery at the start of createTable, write레코드, update폐기여부, delete부품분류 and
    ''' read레코드. The spread and combo loaders run without that check.
    ''' </summary>
    Public scrid As String = ""
    '---------------------------------------------------------------------------
    '   Table : 조립품구성
    '---------------------------------------------------------------------------
    Public ID As Long
    Public 사업장코드 As String
    Public 조립품분류코드 As String
    ''' <summary>
    ''' No column in the table created below holds this value, and no method here fills it.
    ''' </summary>
    Public 조립품분류명 As String
    ''' <summary>
    ''' 1-based position of a part inside its assembly class. write레코드 assigns it on insert; 0 means
    ''' "no row" after read레코드.
    ''' </summary>
    Public 부품분류순서 As Integer
    Public 부품분류코드 As String
    ''' <summary>
    ''' Not stored in the table. read레코드 blanks it, and the loaders take the name from the
    ''' product-class join instead.
    ''' </summary>
    Public 부품분류명 As String
    Public 비고 As String
    Public 등록일시 As DateTime
    Public 등록자 As String
    ''' <summary>
    ''' "N" marks an active row. The loaders treat NULL and '' as active too.
    ''' </summary>
    Public 폐기여부 As String
    Public 폐기일시 As DateTime
    Public 폐기자 As String

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initData()
    End Sub

    ''' <summary>
    ''' Resets the key and value fields to blanks, 0 and "N". 사업장코드 and the registration and
    ''' disposal date and user fields keep their previous values.
    ''' </summary>
    Public Sub initData()
        With Me
            .ID = 0
            .조립품분류코드 = ""
            .조립품분류명 = ""
            .부품분류순서 = 0
            .부품분류코드 = ""
            .부품분류명 = ""
            .비고 = ""
            .폐기여부 = "N"
            .폐기자 = ""
        End With
    End Sub

    Private Shared Sub addParam(ByVal odbcCmd As OdbcCommand, ByVal strValue As String)
        odbcCmd.Parameters.AddWithValue("@p" & CStr(odbcCmd.Parameters.Count), If(strValue, ""))
    End Sub

    ''' <summary>
    ''' Shared table name used by every query in this class.
    ''' </summary>
    Public Shared TBLNAME_조립품구성 As String = "조립품구성"
    ''' <summary>
    ''' Builds and runs a CREATE TABLE whose ID column is auto-numbered in the syntax of the
    ''' configured DB. The empty Catch hides any error from the CREATE, so after the g_canDoQuery
    ''' gate passes the result is True whether or not a table was created.
    ''' </summary>
    Public Shared Function createTable(ByVal scrid As String) As Boolean
        Dim bRtn As Boolean = True

        Dim odbcCmd As OdbcCommand                   ' 받아온 커맨드
        Dim odbcReader As OdbcDataReader             ' 임시 데이터 리더
        Dim strQuery As String          ' 쿼리문
        Try

            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", 64)
                Return False
            End If

            setodbcCmd(odbcCmd, odbcReader)
            ' Column definitions are appended one by one. Every column line ends in a comma
            ' because the constraint lines follow.
            strQuery = "CREATE TABLE " & TBLNAME_조립품구성 & "("

            'CRETAE TABLE
            Select Case g_작업환경.DB종류
                ' MySQL needs AUTO_INCREMENT. Any other DB kind gets the IDENTITY(1,1) form.
                Case "MYSQL"
                    strQuery = strQuery & "ID      INTEGER NOT NULL AUTO_INCREMENT,"
                Case Else
                    strQuery = strQuery & "ID      INTEGER IDENTITY(1,1) NOT NULL,"
            End Select
            strQuery = strQuery & "사업장코드      VARCHAR(10)     NOT NULL DEFAULT '',"
            strQuery = strQuery & "조립품분류코드  VARCHAR(32)     NOT NULL DEFAULT '',"
            strQuery = strQuery & "부품분류순서    INTEGER         NOT NULL DEFAULT  0,"
            strQuery = strQuery & "부품분류코드    VARCHAR(32)     NOT NULL DEFAULT '',"
            strQuery = strQuery & "비고            VARCHAR (255)   NULL ,"
            strQuery = strQuery & "등록일시        DATETIME        NULL ,"
            strQuery = strQuery & "등록자          VARCHAR (32)    NULL ,"
            strQuery = strQuery & "폐기여부        CHAR(1)         NULL DEFAULT 'N',"
            strQuery = strQuery & "폐기일시        DATETIME        NULL ,"
            strQuery = strQuery & "폐기자          VARCHAR (32)    NULL ,"

            ' The key includes 부품분류코드, so the table itself allows two rows with the same assembly
            ' code and order number when their part codes differ. write레코드 keeps order numbers
            ' unique per assembly code by using MAX+1.
            strQuery = strQuery & "CONSTRAINT 조립품구성_PK PRIMARY KEY (사업장코드, 조립품분류코드, 부품분류순서, 부품분류코드),"
            strQuery = strQuery & "CONSTRAINT 조립품구성_U1 UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis as a table-level option.
            strQuery = strQuery & ")" & g_strCHARSET

            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        resetodbcCmd(odbcCmd, odbcReader)
        Return bRtn
    End Function
    ''' <summary>
    ''' With 추가 it appends a part at the end of the assembly class's order and reads the new order
    ''' number back into 부품분류순서. With 갱신 it rewrites the row at the current 부품분류순서, and returns
    ''' False without writing if that row is missing. Any other method string matches no case, so it
    ''' inserts with order 1. Errors reset the command and are rethrown with the original exception
    ''' text. False is returned only from the gate or the missing-row path.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String) As Boolean
        Dim bRtn As Boolean = False
        Dim bInserted As Boolean = True

        Dim bExistRecord As Boolean
        Dim odbcCmd As OdbcCommand                   ' 받아온 커맨드
        Dim odbcReader As OdbcDataReader             ' 임시 데이터 리더
        Dim strQuery As String          ' 쿼리문
        Dim strLimitWord As String = ""
        Dim strTopWord As String = ""

        bExistRecord = False

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", 64)
                Exit Try
            End If

            With Me
                strTopWord = ""
                strLimitWord = ""
                ' MySQL limits rows with a trailing LIMIT 1; other servers use TOP 1 after SELECT.
                ' Only one of the two words is non-empty.
                Select Case g_작업환경.DB종류
                    Case "MYSQL"
                        strLimitWord = " LIMIT 1"
                    Case Else
                        strTopWord = " TOP 1"
                End Select

                setodbcCmd(odbcCmd, odbcReader)
                Select Case str기록방법
                    ' Only asks whether the assembly class has any row yet. That answer picks
                    ' between MAX+1 numbering and starting at 1.
                    Case cls기록종류.추가
                        bExistRecord = False
                        strQuery = "SELECT " & strTopWord & " * FROM " & TBLNAME_조립품구성
                        strQuery = strQuery & " WHERE 조립품분류코드=?"
                        strQuery = strQuery & strLimitWord
                        odbcCmd.Parameters.Clear()
                        addParam(odbcCmd, .조립품분류코드)
                        odbcCmd.CommandText = strQuery
                        odbcReader = odbcCmd.ExecuteReader

                        If odbcReader.HasRows Then bExistRecord = True

                        odbcReader.Close()
                        bInserted = True

                    ' The row is identified by assembly code plus order number. The integer is
                    ' inlined into the text while the code goes through a parameter.
                    Case cls기록종류.갱신
                        strQuery = "SELECT " & strTopWord & " * FROM " & TBLNAME_조립품구성
                        strQuery = strQuery & " WHERE 조립품분류코드=?"
                        strQuery = strQuery & " AND 부품분류순서=" & CStr(.부품분류순서)
                        strQuery = strQuery & strLimitWord
                        odbcCmd.Parameters.Clear()
                        addParam(odbcCmd, .조립품분류코드)
                        odbcCmd.CommandText = strQuery
                        odbcReader = odbcCmd.ExecuteReader

                        If odbcReader.HasRows Then bInserted = False

                        odbcReader.Close()
                        ' No row at that position ends here with bRtn still False. Nothing is
                        ' inserted in update mode.
                        If bInserted = True Then
                            Exit Try
                        End If
                End Select

                ' One timestamp is used both in the INSERT and in the follow-up lookup, so the
                ' lookup can find exactly the row just written.
                Dim dtmNow As DateTime = DateTime.Now

                If bInserted Then
                    strQuery = "INSERT INTO " & TBLNAME_조립품구성
                    ' 사업장코드 and ID are not supplied. The column default and the auto-number fill
                    ' them.
                    strQuery = strQuery & "(조립품분류코드, 부품분류순서, 부품분류코드, 비고, 등록일시, 등록자, 폐기여부)"
                    ' INSERT...SELECT computes the next order in the same statement. Example: if
                    ' the class already has orders 1, 2 and 3, the grouped MAX gives 3, so the new
                    ' row gets 4.
                    If bExistRecord Then
                        strQuery = strQuery & " SELECT 조립품분류코드"
                        strQuery = strQuery & ", MAX(부품분류순서)+1"
                        strQuery = strQuery & ", ?"
                        strQuery = strQuery & ", ?"
                        ' The "u" pattern ends in a literal Z, which is removed, leaving
                        ' year-month-day hour:minute:second. The DATE_QT quote is placed around
                        ' it.
                        strQuery = strQuery & ", " & DATE_QT & dtmNow.ToString("u").Replace("Z", "") & DATE_QT
                        strQuery = strQuery & ", ?"
                        strQuery = strQuery & ", 'N'"

                        strQuery = strQuery & " FROM " & TBLNAME_조립품구성
                        strQuery = strQuery & " WHERE 조립품분류코드=?"
                        strQuery = strQuery & " GROUP BY 조립품분류코드"
                        ' Order follows the "?" markers: part code, remark, operator ID, then the
                        ' assembly code in the WHERE clause.
                        odbcCmd.Parameters.Clear()
                        addParam(odbcCmd, .부품분류코드)
                        addParam(odbcCmd, .비고)
                        addParam(odbcCmd, g_작업환경.작업자아이디)
                        addParam(odbcCmd, .조립품분류코드)
                    Else
                        ' First part of a new assembly class, so the order starts at 1.
                        strQuery = strQuery & " VALUES ("
                        strQuery = strQuery & "  ?"
                        strQuery = strQuery & ", 1"
                        strQuery = strQuery & ", ?"
                        strQuery = strQuery & ", ?"
                        strQuery = strQuery & ", " & DATE_QT & dtmNow.ToString("u").Replace("Z", "") & DATE_QT
                        strQuery = strQuery & ", ?"
                        strQuery = strQuery & ", 'N'"
                        strQuery = strQuery & ")"
                        odbcCmd.Parameters.Clear()
                        addParam(odbcCmd, .조립품분류코드)
                        addParam(odbcCmd, .부품분류코드)
                        addParam(odbcCmd, .비고)
                        addParam(odbcCmd, g_작업환경.작업자아이디)
                    End If
                Else
                    ' Overwrites the part code and remark, and restamps 등록일시 and 등록자 with the
                    ' current time and operator.
                    strQuery = "UPDATE " & TBLNAME_조립품구성
                    strQuery = strQuery & " SET 부품분류코드=?"
                    strQuery = strQuery & ", 비고=?"
                    strQuery = strQuery & ", 등록일시=" & DATE_QT & dtmNow.ToString("u").Replace("Z", "") & DATE_QT
                    strQuery = strQuery & ", 등록자=?"
                    strQuery = strQuery & " WHERE 조립품분류코드=?"
                    strQuery = strQuery & " AND 부품분류순서=" & CStr(.부품분류순서)
                    odbcCmd.Parameters.Clear()
                    addParam(odbcCmd, .부품분류코드)
                    addParam(odbcCmd, .비고)
                    addParam(odbcCmd, g_작업환경.작업자아이디)
                    addParam(odbcCmd, .조립품분류코드)
                End If
                odbcCmd.CommandText = strQuery
                odbcCmd.ExecuteNonQuery()
                ' The new order number is produced by the database, so it is fetched by assembly
                ' code, part code, timestamp and operator. If several rows match, the first one
                ' read wins.
                If bInserted Then
                    strQuery = "SELECT 부품분류순서 FROM " & TBLNAME_조립품구성
                    strQuery = strQuery & " WHERE 조립품분류코드=?"
                    strQuery = strQuery & " AND 부품분류코드=?"
                    strQuery = strQuery & " AND 등록일시=" & DATE_QT & dtmNow.ToString("u").Replace("Z", "") & DATE_QT
                    strQuery = strQuery & " AND 등록자=?"
                    odbcCmd.Parameters.Clear()
                    addParam(odbcCmd, .조립품분류코드)
                    addParam(odbcCmd, .부품분류코드)
                    addParam(odbcCmd, g_작업환경.작업자아이디)
                    odbcCmd.CommandText = strQuery

                    odbcReader = odbcCmd.ExecuteReader

                    If odbcReader.HasRows Then
                        odbcReader.Read()
                        ' Stores the order so a later 갱신 or delete on this instance targets the
                        ' new row.
                        .부품분류순서 = CInt(cls공통.checknull(odbcReader("부품분류순서"), "N"))
                    End If

                    odbcReader.Close()
                End If
                bRtn = True

            End With
        Catch ex As Exception
            bRtn = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
        Return bRtn
    End Function
    ''' <summary>
    ''' Sets the disposal flag, time and operator on every row of the assembly class, not just one
    ''' part position. A code with no rows simply updates nothing and still returns True.
    ''' </summary>
    Public Function update폐기여부(ByVal str폐기여부 As String) As Boolean
        Dim bRtn As Boolean = False
        Dim bInserted As Boolean = True

        Dim bExistRecord As Boolean
        Dim odbcCmd As OdbcCommand                   ' 받아온 커맨드
        Dim odbcReader As OdbcDataReader             ' 임시 데이터 리더
        Dim strQuery As String          ' 쿼리문
        Dim strLimitWord As String = ""
        Dim strTopWord As String = ""

        bExistRecord = False

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", 64)
                Exit Try
            End If

            With Me
                strTopWord = ""
                strLimitWord = ""
                Select Case g_작업환경.DB종류
                    Case "MYSQL"
                        strLimitWord = " LIMIT 1"
                    Case Else
                        strTopWord = " TOP 1"
                End Select

                setodbcCmd(odbcCmd, odbcReader)

                Dim dtmNow As DateTime = DateTime.Now

                ' The flag is bound as a parameter, so any string the caller passes is written as
                ' is.
                strQuery = "UPDATE " & TBLNAME_조립품구성
                strQuery = strQuery & " SET "
                strQuery = strQuery & "  폐기여부=?"
                strQuery = strQuery & ", 폐기일시=" & DATE_QT & dtmNow.ToString("u").Replace("Z", "") & DATE_QT
                strQuery = strQuery & ", 폐기자=?"
                strQuery = strQuery & " WHERE 조립품분류코드=?"

                odbcCmd.Parameters.Clear()
                addParam(odbcCmd, str폐기여부)
                addParam(odbcCmd, g_작업환경.작업자아이디)
                addParam(odbcCmd, .조립품분류코드)
                odbcCmd.CommandText = strQuery
                odbcCmd.ExecuteNonQuery()

                bRtn = True

            End With
        Catch ex As Exception
            bRtn = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
        Return bRtn
    End Function
    ''' <summary>
    ''' Removes the single row at 조립품분류코드 and 부품분류순서. Later rows keep their numbers, so a gap can
    ''' remain in the order.
    ''' </summary>
    Public Function delete부품분류() As Boolean
        Dim bRtn As Boolean = False
        Dim bInserted As Boolean = True

        Dim odbcCmd As OdbcCommand                   ' 받아온 커맨드
        Dim odbcReader As OdbcDataReader             ' 임시 데이터 리더
        Dim strQuery As String          ' 쿼리문
        Dim strLimitWord As String = ""
        Dim strTopWord As String = ""

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", 64)
                Exit Try
            End If

            With Me
                strTopWord = ""
                strLimitWord = ""
                Select Case g_작업환경.DB종류
                    Case "MYSQL"
                        strLimitWord = " LIMIT 1"
                    Case Else
                        strTopWord = " TOP 1"
                End Select

                setodbcCmd(odbcCmd, odbcReader)

                Dim dtmNow As DateTime = DateTime.Now

                strQuery = "DELETE FROM " & TBLNAME_조립품구성
                strQuery = strQuery & " WHERE 조립품분류코드=?"
                strQuery = strQuery & " AND 부품분류순서=" & CStr(.부품분류순서)
                odbcCmd.Parameters.Clear()
                addParam(odbcCmd, .조립품분류코드)
                odbcCmd.CommandText = strQuery
                odbcCmd.ExecuteNonQuery()
                bRtn = True

            End With
        Catch ex As Exception
            bRtn = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
        Return bRtn
    End Function
    ''' <summary>
    ''' Loads one row of the assembly class into the fields. A non-zero argument selects that order
    ''' number. 0 drops the order filter, and with no ORDER BY the first row the server returns is
    ''' used. Returns True whether or not a row was found.
    ''' </summary>
    Public Function read레코드(ByVal n부품분류순서 As Integer) As Boolean
        Dim bRtn As Boolean = False
        Dim bInserted As Boolean = True

        Dim odbcCmd As OdbcCommand                   ' 받아온 커맨드
        Dim odbcReader As OdbcDataReader             ' 임시 데이터 리더
        Dim strQuery As String          ' 쿼리문
        Dim strLimitWord As String = ""
        Dim strTopWord As String = ""

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", 64)
                Exit Try
            End If

            With Me
                strTopWord = ""
                strLimitWord = ""
                Select Case g_작업환경.DB종류
                    Case "MYSQL"
                        strLimitWord = " LIMIT 1"
                    Case Else
                        strTopWord = " TOP 1"
                End Select

                setodbcCmd(odbcCmd, odbcReader)

                strQuery = "SELECT " & strTopWord & " * FROM " & TBLNAME_조립품구성
                strQuery = strQuery & " WHERE 조립품분류코드=?"
                ' 0 acts as "any position", since inserts number parts from 1.
                If n부품분류순서 <> 0 Then
                    strQuery = strQuery & " AND 부품분류순서=" & CStr(n부품분류순서)
                End If
                strQuery = strQuery & strLimitWord
                odbcCmd.Parameters.Clear()
                addParam(odbcCmd, .조립품분류코드)
                odbcCmd.CommandText = strQuery
                odbcReader = odbcCmd.ExecuteReader

                If odbcReader.HasRows Then

                    odbcReader.Read()

                    ' The order number comes from the row, so a 0 argument becomes the actual
                    ' order found.
                    .부품분류순서 = CInt(cls공통.checknull(odbcReader("부품분류순서"), "N"))
                    .부품분류코드 = cls공통.checknull(odbcReader("부품분류코드"), "S")
                    .부품분류명 = ""
                    .비고 = cls공통.checknull(odbcReader("비고"), "S")
                    Dim strDate As String = cls공통.checknull(odbcReader("등록일시"), "S")
                    ' A NULL or empty date is parsed from year 1, which gives DateTime.MinValue
                    ' rather than failing.
                    If strDate = "" Then strDate = "0001-01-01"
                    .등록일시 = DateTime.Parse(strDate)
                    .등록자 = cls공통.checknull(odbcReader("등록자"), "S")
                    .폐기여부 = cls공통.checknull(odbcReader("폐기여부"), "S")
                    strDate = cls공통.checknull(odbcReader("폐기일시"), "S")
                    If strDate = "" Then strDate = "0001-01-01"
                    .폐기일시 = DateTime.Parse(strDate)
                    .폐기자 = cls공통.checknull(odbcReader("폐기자"), "S")
                Else
                    ' On no match only the order and flag are reset, so callers can test 부품분류순서 =
                    ' 0. The other fields keep their earlier values.
                    .부품분류순서 = 0
                    .폐기여부 = "N"
                End If

                odbcReader.Close()
                bRtn = True
            End With
        Catch ex As Exception
            bRtn = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
        Return bRtn
    End Function
    ''' <summary>
    ''' Column indexes of the assembly-class sheet. COUNT equals the number of columns, which is 2.
    ''' </summary>
    Public Enum COL_LIST_조립품
        분류명
        조립품분류명
        COUNT
    End Enum
    ''' <summary>
    ''' Result-column names per sheet column index, in the same order as COL_LIST_조립품.
    ''' </summary>
    Public strFieldList_조립품() As String = New String(1) {"분류명", "조립품분류명"}
    ''' <summary>
    ''' Fills the sheet with one row per distinct active assembly code. Column 0 gets the class
    ''' name; column 1 gets the name indented by class level, followed by "=" and the code. The
    ''' sheet is emptied first and grows a row at a time.
    ''' </summary>
    Public Function loadSpread_조립품분류(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim bRtn As Boolean = False
        Dim odbcAdapter As New OdbcDataAdapter

        Dim odbcCmd As OdbcCommand                   ' 받아온 커맨드
        Dim dRow As DataRow
        Dim odbcDataTable As New DataTable
        Dim odbcReader As OdbcDataReader             ' 임시 데이터 리더
        Dim strQuery As String          ' 쿼리문
        Dim n조립품 As Integer
        Dim n분류단계 As Integer
        Dim i As Integer
        Dim n시작 As Integer
        Dim nRow As Integer
        Dim strValue As String
        Try
            With spread.ActiveSheet
                .RowCount = 0
                setodbcCmd(odbcCmd, odbcReader)
                strQuery = "SELECT DISTINCT A.조립품분류코드"
                ' Column names of the product-class table come from configuration. When they are
                ' not set, constant placeholders keep the result shape the same: an empty name and
                ' level 0.
                With g_작업환경.m_cls상품분류_필드정보
                    If .분류코드 <> "" And .분류명 <> "" Then
                        strQuery = strQuery & ", B." & .분류명 & " AS 조립품분류명"
                    Else
                        strQuery = strQuery & ", '' as 조립품분류명"
                    End If
                    If .분류코드 <> "" And .분류단계 <> "" Then
                        strQuery = strQuery & ", B." & .분류단계 & " AS 분류단계"
                    Else
                        strQuery = strQuery & ", 0 as 분류단계"
                    End If
                End With
                strQuery = strQuery & " FROM " & TBLNAME_조립품구성 & " A"
                With g_작업환경.m_cls상품분류_필드정보
                    If .분류코드 <> "" Then
                        ' LEFT JOIN keeps assembly codes that have no product-class row; their
                        ' name and level come back NULL.
                        strQuery = strQuery & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " B ON A.조립품분류코드=B." & .분류코드
                    End If
                End With
                ' The active filter matches the 폐기여부 values update폐기여부 and the insert write.
                strQuery = strQuery & " WHERE (A.폐기여부 IS NULL OR A.폐기여부 = '' OR A.폐기여부='N')"
                strQuery = strQuery & " ORDER BY A.조립품분류코드"
                odbcCmd.CommandText = strQuery
                odbcAdapter.SelectCommand = odbcCmd
                odbcDataTable.Clear()
                odbcAdapter.Fill(odbcDataTable)
                nRow = 0

                n조립품 = odbcDataTable.Rows.Count
                For n시작 = 0 To n조립품 - 1
                    dRow = odbcDataTable.Rows(n시작)
                    ' Sheet rows are added only as needed, because RowCount was set to 0 above.
                    If nRow >= .RowCount Then .AddRows(nRow, 1)

                    For i = 0 To 1
                        strValue = ""
                        Select Case i
                            Case 0
                                strValue = cls공통.checknull(dRow("조립품분류명"), "S")
                            Case 1
                                n분류단계 = CInt(cls공통.checknull(dRow("분류단계"), "N"))
                                strValue = cls공통.checknull(dRow("조립품분류명"), "S")
                                ' Padding is (level − 1) × 3 spaces. A level-3 name "AB" gets
                                ' width 2 + 6 = 8, so six leading spaces; level 1 gets no padding.
                                strValue = strValue.PadLeft(strValue.Length + (n분류단계 - 1) * 3)
                                strValue = strValue & "=" & cls공통.checknull(dRow("조립품분류코드"), "S")
                                .SetText(nRow, i, strValue)
                            Case Else
                                If strFieldList_조립품(i) <> "" Then strValue = cls공통.checknull(dRow(strFieldList_조립품(i)), "S")
                        End Select
                        .SetValue(nRow, i, strValue)
                    Next
                    nRow = nRow + 1
                Next n시작
                odbcDataTable.Clear()
            End With
            bRtn = True
        Catch ex As Exception
            bRtn = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
        Return bRtn
    End Function
    ''' <summary>
    ''' Fills a combo cell type with "name=code" items for every distinct active assembly code,
    ''' using the same query as loadSpread_조립품분류. The item text carries both name and code.
    ''' </summary>
    Public Function load조립품분류(ByRef cb As FarPoint.Win.Spread.CellType.ComboBoxCellType) As Boolean
        Dim bRtn As Boolean = False
        Dim odbcAdapter As New OdbcDataAdapter

        Dim odbcCmd As OdbcCommand                   ' 받아온 커맨드
        Dim dRow As DataRow
        Dim odbcDataTable As New DataTable
        Dim odbcReader As OdbcDataReader             ' 임시 데이터 리더
        Dim strQuery As String          ' 쿼리문
        Dim arr조립품() As String
        Dim i As Integer
        Dim n종료 As Integer
        Dim nRow As Integer
        Try

            setodbcCmd(odbcCmd, odbcReader)
            strQuery = "SELECT DISTINCT A.조립품분류코드"
            With g_작업환경.m_cls상품분류_필드정보
                If .분류코드 <> "" And .분류명 <> "" Then
                    strQuery = strQuery & ", B." & .분류명 & " AS 조립품분류명"
                Else
                    strQuery = strQuery & ", '' as 조립품분류명"
                End If
                If .분류코드 <> "" And .분류단계 <> "" Then
                    strQuery = strQuery & ", B." & .분류단계 & " AS 분류단계"
                Else
                    strQuery = strQuery & ", 0 as 분류단계"
                End If
            End With
            strQuery = strQuery & " FROM " & TBLNAME_조립품구성 & " A"
            With g_작업환경.m_cls상품분류_필드정보
                If .분류코드 <> "" Then
                    strQuery = strQuery & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " B ON A.조립품분류코드=B." & .분류코드
                End If
            End With
            strQuery = strQuery & " WHERE (A.폐기여부 IS NULL OR A.폐기여부 = '' OR A.폐기여부='N')"
            strQuery = strQuery & " ORDER BY A.조립품분류코드"
            odbcCmd.CommandText = strQuery
            odbcAdapter.SelectCommand = odbcCmd
            odbcDataTable.Clear()
            odbcAdapter.Fill(odbcDataTable)
            nRow = 0
            n종료 = odbcDataTable.Rows.Count

            If n종료 > 0 Then
                ReDim arr조립품(n종료 - 1)
                For i = 0 To n종료 - 1
                    dRow = odbcDataTable.Rows(i)
                    arr조립품(i) = cls공통.checknull(dRow("조립품분류명"), "S") & "=" & cls공통.checknull(dRow("조립품분류코드"), "S")
                Next
            Else
                ' An empty result still gives the combo one blank item instead of an empty list.
                ReDim arr조립품(0)
                arr조립품(0) = ""
            End If
            odbcDataTable.Clear()

            ' Replaces the whole item list in the passed cell type.
            cb.Items = arr조립품
            bRtn = True
        Catch ex As Exception
            bRtn = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
        Return bRtn
    End Function
    ''' <summary>
    ''' Column indexes of the part sheet, relative to the nAddCol offset. COUNT is 2.
    ''' </summary>
    Public Enum COL_LIST_부품
        부품분류순서
        부품분류명
        COUNT
    End Enum
    ''' <summary>
    ''' Column 0 is read straight from the 부품분류순서 result column. Column 1 is built from name, level
    ''' and code instead.
    ''' </summary>
    Public strFieldList_부품() As String = New String(1) {"부품분류순서", "부품분류명"}

    ''' <summary>
    ''' Lists the active parts of this instance's 조립품분류코드 in order number order. Each row shows the
    ''' order in column nAddCol and the indented "name=code" in column nAddCol + 1. When bLocked is
    ''' set, only that name cell is locked and shaded grey.
    ''' </summary>
    Public Function loadSpread_부품분류(ByRef spread As FarPoint.Win.Spread.FpSpread, Optional ByVal bLocked As Boolean = False, Optional ByVal nAddCol As Integer = 0) As Boolean
        Dim bRtn As Boolean = False
        Dim odbcAdapter As New OdbcDataAdapter

        Dim odbcCmd As OdbcCommand                   ' 받아온 커맨드
        Dim dRow As DataRow
        Dim odbcDataTable As New DataTable
        Dim odbcReader As OdbcDataReader             ' 임시 데이터 리더
        Dim strQuery As String          ' 쿼리문
        Dim n분류단계 As Integer
        Dim i As Integer
        Dim n시작 As Integer
        Dim n종료 As Integer
        Dim nRow As Integer
        Dim strValue As String
        Try
            With spread.ActiveSheet
                .RowCount = 0
                ' Clearing and then setting 100 rows leaves a blank 100-row grid. Results fill
                ' from the top, and rows past the results stay empty.
                .RowCount = 100
                setodbcCmd(odbcCmd, odbcReader)
                strQuery = "SELECT A.*"
                With g_작업환경.m_cls상품분류_필드정보
                    If .분류코드 <> "" And .분류명 <> "" Then
                        strQuery = strQuery & ", B." & .분류명 & " as 부품분류명"
                    Else
                        strQuery = strQuery & ", '' as 부품분류명"
                    End If
                    If .분류코드 <> "" And .분류단계 <> "" Then
                        strQuery = strQuery & ", B." & .분류단계 & " as 분류단계"
                    Else
                        strQuery = strQuery & ", 0 as 분류단계"
                    End If
                End With
                strQuery = strQuery & " FROM " & TBLNAME_조립품구성 & " A"
                With g_작업환경.m_cls상품분류_필드정보
                    If .분류코드 <> "" Then
                        ' Unlike the assembly loaders, the join here is on the part code, so the
                        ' name and level belong to each part class.
                        strQuery = strQuery & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " B ON A.부품분류코드=B." & .분류코드
                    End If
                End With
                ' The key is taken from Me.조립품분류코드, so set it before calling.
                strQuery = strQuery & " WHERE A.조립품분류코드=?"
                strQuery = strQuery & " AND (A.폐기여부 IS NULL OR A.폐기여부 = '' OR A.폐기여부='N')"
                strQuery = strQuery & " ORDER BY A.부품분류순서"
                odbcCmd.Parameters.Clear()
                addParam(odbcCmd, Me.조립품분류코드)
                odbcCmd.CommandText = strQuery
                odbcAdapter.SelectCommand = odbcCmd
                odbcDataTable.Clear()
                odbcAdapter.Fill(odbcDataTable)
                nRow = 0
                n종료 = odbcDataTable.Rows.Count
                For n시작 = 0 To n종료 - 1
                    dRow = odbcDataTable.Rows(n시작)
                    ' Extra rows are added only when there are more than 100 results.
                    If nRow >= .RowCount Then .AddRows(nRow, 1)

                    For i = 0 To 1
                        strValue = ""
                        Select Case i
                            Case 1
                                n분류단계 = CInt(cls공통.checknull(dRow("분류단계"), "N"))
                                strValue = cls공통.checknull(dRow("부품분류명"), "S")
                                strValue = strValue.PadLeft(strValue.Length + (n분류단계 - 1) * 3)
                                strValue = strValue & "=" & cls공통.checknull(dRow("부품분류코드"), "S")
                                ' A row with neither name nor code would show just "=", so it is
                                ' blanked.
                                If strValue = "=" Then strValue = ""
                                ' Locked is assigned on every filled row, so a false bLocked also
                                ' unlocks cells left locked by an earlier call.
                                .Cells(nRow, i + nAddCol).Locked = bLocked
                                If bLocked Then .Cells(nRow, i + nAddCol).BackColor = Color.LightGray
                            Case Else
                                If strFieldList_부품(i) <> "" Then strValue = cls공통.checknull(dRow(strFieldList_부품(i)), "S")
                        End Select
                        .SetValue(nRow, i + nAddCol, strValue)
                    Next
                    nRow = nRow + 1
                Next
                odbcDataTable.Clear()
            End With
            bRtn = True
        Catch ex As Exception
            bRtn = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
        Return bRtn
    End Function

    ''' <summary>
    ''' Builds "name=code" combo items for the parts of the given assembly code, in order number
    ''' order. It uses the argument, not the instance field, so it works without loading a record
    ''' first.
    ''' </summary>
    Public Function load부품분류(ByVal str조립품분류코드 As String, ByRef cb As FarPoint.Win.Spread.CellType.ComboBoxCellType) As Boolean
        Dim bRtn As Boolean = False
        Dim odbcAdapter As New OdbcDataAdapter

        Dim odbcCmd As OdbcCommand                   ' 받아온 커맨드
        Dim dRow As DataRow
        Dim odbcDataTable As New DataTable
        Dim odbcReader As OdbcDataReader             ' 임시 데이터 리더
        Dim strQuery As String          ' 쿼리문
        Dim arr부품() As String
        Dim i As Integer
        Dim n종료 As Integer
        Dim nRow As Integer
        Try

            setodbcCmd(odbcCmd, odbcReader)
            strQuery = "SELECT A.*"
            With g_작업환경.m_cls상품분류_필드정보
                If .분류코드 <> "" And .분류명 <> "" Then
                    strQuery = strQuery & ", B." & .분류명 & " AS 부품분류명"
                Else
                    strQuery = strQuery & ", '' as 부품분류명"
                End If
                If .분류코드 <> "" And .분류단계 <> "" Then
                    strQuery = strQuery & ", B." & .분류단계 & " AS 분류단계"
                Else
                    strQuery = strQuery & ", 0 as 분류단계"
                End If
            End With
            strQuery = strQuery & " FROM " & TBLNAME_조립품구성 & " A"
            With g_작업환경.m_cls상품분류_필드정보
                If .분류코드 <> "" Then
                    strQuery = strQuery & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " B ON A.부품분류코드=B." & .분류코드
                End If
            End With
            strQuery = strQuery & " WHERE A.조립품분류코드=?"
            strQuery = strQuery & " AND (A.폐기여부 IS NULL OR A.폐기여부 = '' OR A.폐기여부='N')"
            strQuery = strQuery & " ORDER BY A.부품분류순서"
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, str조립품분류코드)
            odbcCmd.CommandText = strQuery
            odbcAdapter.SelectCommand = odbcCmd
            odbcDataTable.Clear()
            odbcAdapter.Fill(odbcDataTable)
            nRow = 0
            n종료 = odbcDataTable.Rows.Count

            ' With no rows this is ReDim to an upper bound of −1, an empty array, so the combo
            ' gets no items. load조립품분류 gives one blank item in the same case.
            ReDim arr부품(n종료 - 1)
            For i = 0 To n종료 - 1
                dRow = odbcDataTable.Rows(i)
                arr부품(i) = cls공통.checknull(dRow("부품분류명"), "S") & "=" & cls공통.checknull(dRow("부품분류코드"), "S")
            Next

            odbcDataTable.Clear()

            cb.Items = arr부품
            bRtn = True
        Catch ex As Exception
            bRtn = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
        Return bRtn
    End Function

End Class
