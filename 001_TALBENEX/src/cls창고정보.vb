''' <summary>
''' Holds one warehouse record in public fields and moves it to and from the 창고정보 table over ODBC,
''' together with shared routines that create the table and list its rows. The instance methods key
''' on 창고번호: callers set it, or 창고명 for get창고번호, and then call read창고정보, write레코드, update폐기여부 or
''' delete레코드. loadSpread_창고정보 fills a spread grid whose column order comes from COL_LIST and
''' strFieldList. Each database method gets its command through setodbcCmd and releases it with
''' resetodbcCmd on both the normal and the error path. The four methods that change data or the
''' schema first ask g_canDoQuery, and every method except create창고정보 rethrows errors wrapped in a
''' new Exception that carries the original text.
''' </summary>
Public Class cls창고정보

    '''/// ----------------------------------------------------------------------------------
    '''/// 클래스 : cls창고정보
    '''/// 설  명 : 창고정보 자료에 관한 클래스
    '''///
    '''/// 최초작성 2013-09-11
    '''///           2013-09-11
    '''/// ----------------------------------------------------------------------------------
	
    '''/// -------------------------------------------------------------------------------
    '''/// 창고정보 필드구조
    '''/// -------------------------------------------------------------------------------
	Public Const clsName As String = "창고정보"
	''' <summary>
	''' Screen id passed to g_canDoQuery by write레코드, update폐기여부 and delete레코드; the constructor
	''' fills it from its argument.
	''' </summary>
	Public scrid As String = ""
    Public DB명 As String '///DataBase 명
    Public DB소유자 As String '///DataBase 소유자
    ''' <summary>
    ''' Identity generated by the database; write레코드 reads it back after an insert, and no lookup in
    ''' this class uses it as a key.
    ''' </summary>
    Public Id As Long '///AutoNumber
    ''' <summary>
    ''' Written by write레코드 but not read back by read창고정보 or get창고번호, and it has no grid column.
    ''' </summary>
    Public 사업장코드 As String
    ''' <summary>
    ''' Primary key of the table; 0 means no number is assigned yet, which makes write레코드 take
    ''' MAX+1.
    ''' </summary>
    Public 창고번호 As Integer
    Public 창고명 As String
    Public 창고용도 As String
    Public 창고전화 As String
    Public 창고팩스 As String
    Public 창고주소 As String
    Public 창고담당자 As String '///홍길동
    Public 창고담당자전화 As String '///연락처
    ''' <summary>
    ''' Date fields use year 1 (0001-01-01) as their empty value, and the grid shows such dates as
    ''' blank.
    ''' </summary>
    Public 등록일자 As Date
    Public 등록자 As String
    Public 수정일자 As Date
    Public 수정자 As String
    ''' <summary>
    ''' 'N' marks an active warehouse and 'Y' a discarded one; loadSpread_창고정보 filters on exactly
    ''' these two letters.
    ''' </summary>
    Public 폐기여부 As String
    Public 폐기일자 As Date
    Public 폐기자 As String
	
	''' <summary>
	''' Database column names in COL_LIST order, which loadSpread_창고정보 uses to read each grid column
	''' from a row; the 17th entry, for 수정여부, is empty because that grid column has no database
	''' column.
	''' </summary>
	Public strFieldList() As String = New String(16) {"ID","창고번호","창고명","창고용도","창고전화","창고팩스","창고주소","창고담당자","창고담당자전화","등록일자","등록자","수정일자","수정자","폐기여부","폐기일자","폐기자",""}

    ''' <summary>
    ''' Shared table name used in every SQL statement; load창고리스트 may prefix it with a database name.
    ''' </summary>
    Public Shared TBLNAME_창고정보 As String = "창고정보"
	
    '''/// 창고정보 필드 Column Index 상수 
    Public Enum COL_LIST
        ''' <summary>
        ''' Values are grid column indexes: Id is 0 and 폐기자 is 15, matching their positions in
        ''' strFieldList, and 수정여부 is 16, the last column loadSpread_창고정보 writes.
        ''' </summary>
        Id
        창고번호
        창고명
        창고용도
        창고전화
        창고팩스
        창고주소
        창고담당자
        창고담당자전화
        등록일자
        등록자
        수정일자
        수정자
        폐기여부
        폐기일자
        폐기자
        수정여부
        ''' <summary>
        ''' COUNT equals 17, one past the last column index.
        ''' </summary>
        COUNT
    End Enum

    ''' <summary>
    ''' Stores the screen id, then resets the key fields and the data fields, so a new object starts
    ''' with 창고번호 0 and 폐기여부 'N'.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        '생성자
        MyBase.New()
        scrid = scr_id
        initKey()
        initData()
    End Sub

    ''' <summary>
    ''' Clears only the identifying fields; read창고정보 calls initData but not this method, so the key
    ''' the caller set survives a read.
    ''' </summary>
    Public Sub initKey()
        With Me
            .Id = 0
            .사업장코드 = ""
            .창고번호 = 0
        End With
    End Sub

    ''' <summary>
    ''' Resets every non-key field to its empty value: strings to empty, dates to year 1, and the
    ''' discard flag to 'N'.
    ''' </summary>
    Public Sub initData()
        With Me
            .창고명 = ""
            .창고용도 = ""
            .창고전화 = ""
            .창고팩스 = ""
            .창고주소 = ""
            .창고담당자 = "" '///홍길동
            .창고담당자전화 = "" '///연락처
            .등록일자 = Date.Parse("0001-01-01")
            .등록자 = ""
            .수정일자 = Date.Parse("0001-01-01")
            .수정자 = ""
            .폐기여부 = "N"
            .폐기일자 = Date.Parse("0001-01-01")
            .폐기자 = ""
        End With
    End Sub


    ''' <summary>
    ''' Builds and runs a CREATE TABLE whose identity column syntax depends on g_작업환경.DB종류, then
    ''' seeds warehouse number 1. Any exception from either statement is caught and dropped, so the
    ''' result is False only when g_canDoQuery refuses, and if CREATE throws, the seed insert is
    ''' skipped.
    ''' </summary>
    Shared Function create창고정보(ByVal scrid As String) As Boolean
		Dim ret As Boolean = True
		Dim odbcCmd As System.Data.Odbc.OdbcCommand
		Dim odbcReader As System.Data.Odbc.OdbcDataReader
		Dim sqlstr As String
		
		Try
			
			If g_canDoQuery(scrid) = False Then
				MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
				Return False
			End If
			
			setodbcCmd(odbcCmd, odbcReader)
			
			sqlstr = "CREATE TABLE " & TBLNAME_창고정보 & "("
			' MYSQL gets AUTO_INCREMENT; every other DB type gets the IDENTITY(1,1) form.
			Select Case g_작업환경.DB종류
                Case "MYSQL"
                    sqlstr = sqlstr & "ID      INTEGER NOT NULL AUTO_INCREMENT,"
                Case Else
                    sqlstr = sqlstr & "ID      INTEGER IDENTITY(1,1) NOT NULL,"
            End Select
			sqlstr = sqlstr & "사업장코드      VARCHAR(10)     NOT NULL DEFAULT ''," 
            sqlstr = sqlstr & "창고번호        INTEGER         NOT NULL,"
			sqlstr = sqlstr & "창고명          VARCHAR(64)     NULL ,"
			sqlstr = sqlstr & "창고용도        VARCHAR(64)     NULL ,"
			sqlstr = sqlstr & "창고전화        VARCHAR(32)     NULL ,"
			sqlstr = sqlstr & "창고팩스        VARCHAR(32)     NULL ,"
			sqlstr = sqlstr & "창고주소        VARCHAR(255)    NULL ,"
			sqlstr = sqlstr & "창고담당자      VARCHAR(32)     NULL ,"
			sqlstr = sqlstr & "창고담당자전화  VARCHAR(32)     NULL ,"
			sqlstr = sqlstr & "등록일자        DATETIME        NULL ,"
			sqlstr = sqlstr & "등록자          VARCHAR (32)    NULL ,"
			sqlstr = sqlstr & "수정일자        DATETIME        NULL ,"
			sqlstr = sqlstr & "수정자          VARCHAR (32)    NULL ,"
			sqlstr = sqlstr & "폐기여부        CHAR(1)         NULL DEFAULT 'N',"
			sqlstr = sqlstr & "폐기일자        DATETIME        NULL ,"
			sqlstr = sqlstr & "폐기자          VARCHAR (32)    NULL ,"
			' 창고번호 is the primary key and ID is only unique, which is why the other methods find
			' rows by 창고번호.
			sqlstr = sqlstr & "CONSTRAINT 창고정보_PK PRIMARY KEY (창고번호),"
            sqlstr = sqlstr & "CONSTRAINT 창고정보_U1 UNIQUE (ID)"
			' g_strCHARSET is appended after the closing parenthesis, so it must hold table-option
			' text valid for the active DB type, or nothing.
			sqlstr = sqlstr & ")" & g_strCHARSET
			
			odbcCmd.CommandText = sqlstr
			odbcCmd.ExecuteNonQuery()
			
			'초기 DATA 삽입
			sqlstr = "INSERT INTO " & TBLNAME_창고정보
			' Seed row: only number, name and purpose are given, so 사업장코드 and 폐기여부 take their
			' column defaults, '' and 'N'.
			sqlstr = sqlstr & "(창고번호, 창고명, 창고용도)"
			sqlstr = sqlstr & " VALUES ("
			sqlstr = sqlstr & " 1, '본매장', '판매물품보관'"
			sqlstr = sqlstr & ")"
			
			odbcCmd.CommandText = sqlstr
			odbcCmd.ExecuteNonQuery()
			
		Catch ex As Exception
		End Try
		
		' Also reached after a dropped exception, so the command is released on every path.
		resetodbcCmd(odbcCmd, odbcReader)
		Return ret
		
	End Function


    ''' <summary>
    ''' Saves the current field values. When 창고번호 is 0 a new number is taken as MAX+1; otherwise the
    ''' number is looked up to choose between INSERT and UPDATE. str기록방법 matters only for 추가, which
    ''' is refused with a message when the number already exists; in any other mode a missing number
    ''' is inserted and an existing one is updated.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String) As Boolean
        '''--------------------------------------------------------------------------
        ''' <summary>
        ''' 창고정보 자료를 수록할 때 사용하는 함수
        ''' </summary>
        ''' <param name="str기록방법">수록방법(추가, 변경)</param>
        ''' <returns>인수 반환</returns>
        '''--------------------------------------------------------------------------
        Dim ret As Boolean = True '결과값 리턴
        Dim ret2 As Boolean = True '결과값 리턴
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim sqlstr As String

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                ret = False
                GoTo Exit_Function
            End If

            setodbcCmd(odbcCmd, odbcReader)

            ' Example: with rows numbered 1, 2 and 5, MAX gives 5 and the new record gets 6. ret2
            ' stays True in this branch, so a record numbered automatically is always inserted.
            If Me.창고번호 = 0 Then '자동순번
                창고번호 = 1
                sqlstr = "SELECT MAX(창고번호) AS 최종번호 FROM " & TBLNAME_창고정보
                odbcCmd.CommandText = sqlstr
                odbcReader = odbcCmd.ExecuteReader()
                If odbcReader.Read = True Then
                    창고번호 = CInt(cls공통.checknull(odbcReader("최종번호"), "N")) + 1
                End If
                odbcReader.Close()
            Else '수동순번
                ' ret2 becomes False when a row with this number exists, which selects the UPDATE
                ' branch below.
                sqlstr = "SELECT 창고번호 FROM " & TBLNAME_창고정보
                sqlstr = sqlstr & " WHERE 창고번호=" & CStr(창고번호)
                odbcCmd.CommandText = sqlstr
                odbcReader = odbcCmd.ExecuteReader()
                If odbcReader.HasRows = True Then ret2 = False
                odbcReader.Close()
            End If

            ' Example: 추가 with 창고번호 3 when row 3 exists gives ret2 False, so the method shows the
            ' message and returns False without writing.
            If str기록방법 = DatabaseManager.cls기록종류.추가 And ret2 = False Then
                ret = False
                MsgBox("추가할 자료가 존재합니다. 창고번호를 확인하세요.", MsgBoxStyle.Exclamation)
                GoTo Exit_Function
            End If

            ' One timestamp serves both the insert and the ID lookup below, so the 등록일자 literal
            ' matches exactly.
            Dim DT As Date = Date.Now
            odbcCmd.Parameters.Clear()
            If ret2 = True Then '신규자료 추가
                ' ODBC binds ? markers by position, not by parameter name, so the AddWithValue
                ' calls must stay in marker order; 창고번호 and the date are written into the text
                ' instead of bound.
                sqlstr = "INSERT INTO " & TBLNAME_창고정보
                sqlstr = sqlstr & "(사업장코드,창고번호,창고명,창고용도,창고전화,창고팩스,창고주소,창고담당자,창고담당자전화"
                sqlstr = sqlstr & ",등록일자,등록자,폐기여부)"
                sqlstr = sqlstr & " VALUES ("
                sqlstr = sqlstr & "?"
                sqlstr = sqlstr & "," & CStr(창고번호)
                sqlstr = sqlstr & ",?"
                sqlstr = sqlstr & ",?"
                sqlstr = sqlstr & ",?"
                sqlstr = sqlstr & ",?"
                sqlstr = sqlstr & ",?"
                sqlstr = sqlstr & ",?"
                sqlstr = sqlstr & ",?"
                sqlstr = sqlstr & ", " & cls공통.getStrDateFull(DT, True)
                sqlstr = sqlstr & ", ?"
                sqlstr = sqlstr & ", 'N'"
                sqlstr = sqlstr & ")"
                ' Appending "" turns a field that is Nothing into an empty string before binding.
                odbcCmd.Parameters.AddWithValue("@사업장코드", 사업장코드 & "")
                odbcCmd.Parameters.AddWithValue("@창고명", 창고명 & "")
                odbcCmd.Parameters.AddWithValue("@창고용도", 창고용도 & "")
                odbcCmd.Parameters.AddWithValue("@창고전화", 창고전화 & "")
                odbcCmd.Parameters.AddWithValue("@창고팩스", 창고팩스 & "")
                odbcCmd.Parameters.AddWithValue("@창고주소", 창고주소 & "")
                odbcCmd.Parameters.AddWithValue("@창고담당자", 창고담당자 & "")
                odbcCmd.Parameters.AddWithValue("@창고담당자전화", 창고담당자전화 & "")
                odbcCmd.Parameters.AddWithValue("@등록자", g_작업환경.작업자아이디 & "")
            Else '수정
                ' The update leaves 등록일자, 등록자 and 폐기여부 untouched and stamps 수정일자 and 수정자 instead.
                sqlstr = "UPDATE " & TBLNAME_창고정보
                sqlstr = sqlstr & " SET 사업장코드=?"
                sqlstr = sqlstr & ",창고명=?"
                sqlstr = sqlstr & ",창고용도=?"
                sqlstr = sqlstr & ",창고전화=?"
                sqlstr = sqlstr & ",창고팩스=?"
                sqlstr = sqlstr & ",창고주소=?"
                sqlstr = sqlstr & ",창고담당자=?"
                sqlstr = sqlstr & ",창고담당자전화=?"
                sqlstr = sqlstr & ",수정일자=" & cls공통.getStrDateFull(DT, True)
                sqlstr = sqlstr & ",수정자=?"
                sqlstr = sqlstr & " WHERE 창고번호=" & CStr(창고번호)
                odbcCmd.Parameters.AddWithValue("@사업장코드", 사업장코드 & "")
                odbcCmd.Parameters.AddWithValue("@창고명", 창고명 & "")
                odbcCmd.Parameters.AddWithValue("@창고용도", 창고용도 & "")
                odbcCmd.Parameters.AddWithValue("@창고전화", 창고전화 & "")
                odbcCmd.Parameters.AddWithValue("@창고팩스", 창고팩스 & "")
                odbcCmd.Parameters.AddWithValue("@창고주소", 창고주소 & "")
                odbcCmd.Parameters.AddWithValue("@창고담당자", 창고담당자 & "")
                odbcCmd.Parameters.AddWithValue("@창고담당자전화", 창고담당자전화 & "")
                odbcCmd.Parameters.AddWithValue("@수정자", g_작업환경.작업자아이디 & "")
            End If
            odbcCmd.CommandText = sqlstr
            odbcCmd.ExecuteNonQuery()
            ' Cleared so that the ID lookup below starts with only its own single parameter.
            odbcCmd.Parameters.Clear()

            ' ID is generated by the database, so it is read back by matching the number, the
            ' exact registration timestamp and the current user.
            If ret2 = True Then
                sqlstr = "SELECT ID FROM " & TBLNAME_창고정보
                sqlstr = sqlstr & " WHERE 창고번호=" & CStr(창고번호)
                sqlstr = sqlstr & " AND 등록일자=" & cls공통.getStrDateFull(DT, True)
                sqlstr = sqlstr & " AND 등록자=?"
                odbcCmd.Parameters.AddWithValue("@등록자", g_작업환경.작업자아이디 & "")
                odbcCmd.CommandText = sqlstr
                odbcReader = odbcCmd.ExecuteReader()
                If odbcReader.HasRows() Then
                    odbcReader.Read()
                    Me.Id = CLng(cls공통.checknull(odbcReader("ID"), "L"))
                End If
                odbcReader.Close()
                odbcCmd.Parameters.Clear()
            End If

        Catch ex As Exception
            ret = False
            resetodbcCmd(odbcCmd, odbcReader)
            ' The command was released just above; the new exception carries the full text of the
            ' original, stack included.
            Throw New Exception(ex.ToString)
        End Try

' Reached both by the GoTo exits and by normal completion, and the command is released here in
' both cases.
Exit_Function:
        resetodbcCmd(odbcCmd, odbcReader)
        Return (ret)

    End Function

    ''' <summary>
    ''' Sets the discard flag of the current 창고번호 to the given value and stamps the discard date
    ''' with the current time and the discard user. The grid filter recognises only 'Y' and 'N', so
    ''' other values hide the row from both lists.
    ''' </summary>
    Public Function update폐기여부(ByVal str폐기여부 As String) As Boolean
        Dim ret As Boolean = True
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim sqlstr As String

        Try

            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                ret = False
                GoTo Exit_Function
            End If

            setodbcCmd(odbcCmd, odbcReader)

            sqlstr = "UPDATE " & TBLNAME_창고정보
            sqlstr = sqlstr & " SET 폐기여부=?"
            ' The date goes into the SQL text as a literal built by getStrDateFull, while the flag
            ' and the user are bound by position in the order of the two markers.
            sqlstr = sqlstr & ", 폐기일자=" & cls공통.getStrDateFull(DateTime.Now, True)
            sqlstr = sqlstr & ", 폐기자=?"
            sqlstr = sqlstr & " WHERE 창고번호=" & CStr(창고번호)

            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@폐기여부", str폐기여부 & "")
            odbcCmd.Parameters.AddWithValue("@폐기자", g_작업환경.작업자아이디 & "")
            odbcCmd.CommandText = sqlstr
            odbcCmd.ExecuteNonQuery()
            odbcCmd.Parameters.Clear()

        Catch ex As Exception
            ret = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

Exit_Function:
        resetodbcCmd(odbcCmd, odbcReader)
        Return (ret)

    End Function


    ''' <summary>
    ''' Removes the row with the current 창고번호; when no row matches, the statement affects nothing
    ''' and the method still returns True.
    ''' </summary>
    Public Function delete레코드() As Boolean
        Dim ret As Boolean = True
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim sqlstr As String

        Try

            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                ret = False
                GoTo Exit_Function
            End If

            setodbcCmd(odbcCmd, odbcReader)

            sqlstr = "DELETE FROM " & TBLNAME_창고정보
            sqlstr = sqlstr & " WHERE 창고번호=" & CStr(창고번호)
            odbcCmd.CommandText = sqlstr
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            ret = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

Exit_Function:

        resetodbcCmd(odbcCmd, odbcReader)
        Return (ret)

    End Function

    ''' <summary>
    ''' Clears the grid and refills it with active rows (폐기여부 'N') or discarded rows ('Y') sorted by
    ''' number, one grid row per table row, with columns 0 to 16 in COL_LIST order.
    ''' </summary>
    Public Function loadSpread_창고정보(ByRef spread As FarPoint.Win.Spread.FpSpread, _
                                  ByVal b폐기자료 As Boolean) As Boolean
        Dim ret As Boolean = False
        Dim odbcDA As New System.Data.Odbc.OdbcDataAdapter
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim R As System.Data.DataRow
        Dim dt As New System.Data.DataTable
        Dim strSQL As String
        Dim col As Integer
        Dim Sheet As FarPoint.Win.Spread.SheetView
        Dim vot As String

        Try
            Sheet = spread.ActiveSheet
            ' Setting RowCount to 0 first keeps ROWCNT equal to Sheet.RowCount at the check below,
            ' so one grid row is added for each data row.
            Sheet.RowCount = 0

            setodbcCmd(odbcCmd, odbcReader)

            strSQL = "SELECT * FROM " & TBLNAME_창고정보
            If b폐기자료 = True Then
                strSQL = strSQL & " WHERE 폐기여부='Y'"
            Else
                strSQL = strSQL & " WHERE 폐기여부='N'"
            End If
            strSQL = strSQL & " ORDER BY 창고번호"
            odbcCmd.CommandText = strSQL
            odbcDA.SelectCommand = odbcCmd

            Dim dDate As DateTime
            dt.Clear()
            odbcDA.Fill(dt)

            Dim i As Integer
            Dim ROWCNT As Integer = 0
            For i = 0 To dt.Rows.Count - 1
                R = dt.Rows(i)
                If ROWCNT >= Sheet.RowCount Then
                    Sheet.AddRows(ROWCNT, 1)
                End If

                ' Columns are written left to right, and the order matters: each user column is
                ' filled only after its date column in the same row has been set.
                For col = 0 To COL_LIST.수정여부
                    vot = ""

                    Select Case col
                        ' Example: a stored 0001-01-01 parses to year 1 and is shown blank, while
                        ' any other date is reformatted by getStrDateFull with False.
                        Case COL_LIST.등록일자
                            vot = cls공통.checknull(R.Item(strFieldList(col)), "S")
                            If vot <> "" Then
                                dDate = DateTime.Parse(vot)
                                If dDate.Year <> 1 Then
                                    vot = cls공통.getStrDateFull(DateTime.Parse(vot), False)
                                Else
                                    vot = ""
                                End If
                            End If

                        Case COL_LIST.등록자
                            ' The registering user is shown only when the registration date cell,
                            ' column 9, written just before, is not blank.
                            If Sheet.Cells(ROWCNT, COL_LIST.등록일자).Text <> "" Then vot = cls공통.checknull(R.Item(strFieldList(col)), "S")

                        Case COL_LIST.수정일자
                            vot = cls공통.checknull(R.Item(strFieldList(col)), "S")
                            If vot <> "" Then
                                dDate = DateTime.Parse(vot)
                                If dDate.Year <> 1 Then
                                    vot = cls공통.getStrDateFull(DateTime.Parse(vot), False)
                                Else
                                    vot = ""
                                End If
                            End If

                        Case COL_LIST.수정자
                            If Sheet.Cells(ROWCNT, COL_LIST.수정일자).Text <> "" Then vot = cls공통.checknull(R.Item(strFieldList(col)), "S")


                        Case COL_LIST.폐기일자
                            vot = cls공통.checknull(R.Item(strFieldList(col)), "S")
                            If vot <> "" Then
                                dDate = DateTime.Parse(vot)
                                If dDate.Year <> 1 Then
                                    vot = cls공통.getStrDateFull(DateTime.Parse(vot), False)
                                Else
                                    vot = ""
                                End If
                            End If

                        Case COL_LIST.폐기자
                            If Sheet.Cells(ROWCNT, COL_LIST.폐기일자).Text <> "" Then vot = cls공통.checknull(R.Item(strFieldList(col)), "S")
                        ' 수정여부 has no database column, so it is written as an empty string.
                        Case COL_LIST.수정여부

                        Case Else
                            ' The remaining columns, Id through 창고담당자전화, copy their database
                            ' column as text.
                            If strFieldList(col) <> "" Then vot = cls공통.checknull(R.Item(strFieldList(col)), "S")
                    End Select
                    Sheet.SetValue(ROWCNT, col, vot)
                Next
                ROWCNT += 1
            Next
            dt.Clear()
            Sheet = Nothing
            ' True is returned only after every row has been written; an exception on any row
            ' rethrows and leaves the rows already added in the grid.
            ret = True

        Catch ex As Exception
            ret = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(odbcCmd, odbcReader)
        Return (ret)

    End Function

    ''' <summary>
    ''' Fills a combo box with "name=number" items sorted by number, optionally preceded by "전체=0",
    ''' for all rows whatever their 폐기여부. strDB명 is joined straight onto the table name, so when
    ''' given it must carry its own separator.
    ''' </summary>
    Public Shared Function load창고리스트(ByRef cb As System.Windows.Forms.ComboBox, _
                                     Optional ByVal strDB명 As String = "", _
                                     Optional ByVal b전체항목추가 As Boolean = True) As Boolean
        Dim ret As Boolean = True
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim strSQL As String

        Try

            cb.Items.Clear()
            If b전체항목추가 = True Then
				cb.Items.Add("전체=0")
            End If

            setodbcCmd(odbcCmd, odbcReader)

            strSQL = "SELECT 창고번호, 창고명 FROM " & strDB명 & TBLNAME_창고정보
            strSQL = strSQL & " ORDER BY 창고번호"
            odbcCmd.CommandText = strSQL
            odbcReader = odbcCmd.ExecuteReader()

            ' Callers split each item at '=' to recover the number, so a warehouse name that
            ' contains '=' would shift that split.
            Do While odbcReader.Read
                cb.Items.Add(cls공통.checknull(odbcReader("창고명"), "S") & "=" & _
                             cls공통.checknull(odbcReader("창고번호"), "S"))
            Loop
            odbcReader.Close()

        Catch ex As Exception
            ret = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(odbcCmd, odbcReader)
        Return (ret)

    End Function

    ''' <summary>
    ''' Loads the row whose number equals 창고번호 into the data fields. initData runs first, so when no
    ''' row matches, the fields hold their empty values and the method still returns True; only a
    ''' thrown exception signals failure.
    ''' </summary>
    Public Function read창고정보() As Boolean
        '''--------------------------------------------------------------------------
        ''' <summary>
        ''' 창고정보 자료를 읽는 함수
        ''' </summary>
        ''' <returns>읽었으면 true, 못읽었으면 false, 오류 throw</returns>
        '''--------------------------------------------------------------------------

        Dim ret As Boolean = True
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim strSQL As String
        Dim dt As String

        Try

            Me.initData()
            setodbcCmd(odbcCmd, odbcReader)

            strSQL = "SELECT * FROM " & TBLNAME_창고정보
            strSQL = strSQL & " WHERE 창고번호=" & CStr(창고번호)
            odbcCmd.CommandText = strSQL
            odbcReader = odbcCmd.ExecuteReader()

            If odbcReader.Read = True Then
                With Me
                    .창고명 = cls공통.checknull(odbcReader("창고명"), "S")
                    .창고용도 = cls공통.checknull(odbcReader("창고용도"), "S")
                    .창고전화 = cls공통.checknull(odbcReader("창고전화"), "S")
                    .창고팩스 = cls공통.checknull(odbcReader("창고팩스"), "S")
                    .창고주소 = cls공통.checknull(odbcReader("창고주소"), "S")
                    .창고담당자 = cls공통.checknull(odbcReader("창고담당자"), "S")
                    .창고담당자전화 = cls공통.checknull(odbcReader("창고담당자전화"), "S")
                    .등록일자 = Date.Parse("0001-01-01")
                    ' checknull with "S" yields text; an empty result keeps the year-1 value set
                    ' on the line before instead of being parsed.
                    dt = cls공통.checknull(odbcReader("등록일자"), "S")
                    If dt <> "" Then .등록일자 = Date.Parse(dt)
                    .등록자 = cls공통.checknull(odbcReader("등록자"), "S")
                    .수정일자 = Date.Parse("0001-01-01")
                    dt = cls공통.checknull(odbcReader("수정일자"), "S")
                    If dt <> "" Then .수정일자 = Date.Parse(dt)
                    .수정자 = cls공통.checknull(odbcReader("수정자"), "S")
                    ' The flag is copied as stored, so a NULL in the database replaces the 'N'
                    ' that initData set.
                    .폐기여부 = cls공통.checknull(odbcReader("폐기여부"), "S")
                    .폐기일자 = Date.Parse("0001-01-01")
                    dt = cls공통.checknull(odbcReader("폐기일자"), "S")
                    If dt <> "" Then .폐기일자 = Date.Parse(dt)
                    .폐기자 = cls공통.checknull(odbcReader("폐기자"), "S")
                End With
            End If
            odbcReader.Close()

        Catch ex As Exception
            ret = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(odbcCmd, odbcReader)
        Return (ret)

    End Function

    ''' <summary>
    ''' Finds a row by 창고명 and loads all its fields, including 창고번호, but does not reset the other
    ''' fields first.
    ''' </summary>
    Public Function get창고번호() As Boolean
        '''--------------------------------------------------------------------------
        ''' <summary>
        ''' 창고정보 자료를 읽는 함수
        ''' </summary>
        ''' <returns>읽었으면 true, 못읽었으면 false, 오류 throw</returns>
        '''--------------------------------------------------------------------------

        Dim ret As Boolean = True
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim strSQL As String
        Dim dt As String

        Try

            ' Cleared first so that a result of 0 tells the caller no row had that name; the other
            ' fields keep whatever they held before.
            Me.창고번호 = 0

            setodbcCmd(odbcCmd, odbcReader)

            strSQL = "SELECT * FROM " & TBLNAME_창고정보
            strSQL = strSQL & " WHERE 창고명=?"
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@창고명", Me.창고명 & "")
            odbcCmd.CommandText = strSQL
            odbcReader = odbcCmd.ExecuteReader()

            ' Only the first row the reader returns is used, so when several warehouses share a
            ' name, the database's row order decides which one is loaded.
            If odbcReader.Read = True Then
                With Me
                    .창고번호 = CInt(cls공통.checknull(odbcReader("창고번호"), "N"))
                    .창고명 = cls공통.checknull(odbcReader("창고명"), "S")
                    .창고용도 = cls공통.checknull(odbcReader("창고용도"), "S")
                    .창고전화 = cls공통.checknull(odbcReader("창고전화"), "S")
                    .창고팩스 = cls공통.checknull(odbcReader("창고팩스"), "S")
                    .창고주소 = cls공통.checknull(odbcReader("창고주소"), "S")
                    .창고담당자 = cls공통.checknull(odbcReader("창고담당자"), "S")
                    .창고담당자전화 = cls공통.checknull(odbcReader("창고담당자전화"), "S")
                    .등록일자 = Date.Parse("0001-01-01")
                    dt = cls공통.checknull(odbcReader("등록일자"), "S")
                    If dt <> "" Then .등록일자 = Date.Parse(dt)
                    .등록자 = cls공통.checknull(odbcReader("등록자"), "S")
                    .수정일자 = Date.Parse("0001-01-01")
                    dt = cls공통.checknull(odbcReader("수정일자"), "S")
                    If dt <> "" Then .수정일자 = Date.Parse(dt)
                    .수정자 = cls공통.checknull(odbcReader("수정자"), "S")
                    .폐기여부 = cls공통.checknull(odbcReader("폐기여부"), "S")
                    .폐기일자 = Date.Parse("0001-01-01")
                    dt = cls공통.checknull(odbcReader("폐기일자"), "S")
                    If dt <> "" Then .폐기일자 = Date.Parse(dt)
                    .폐기자 = cls공통.checknull(odbcReader("폐기자"), "S")
                End With
            End If
            odbcReader.Close()
            odbcCmd.Parameters.Clear()

        Catch ex As Exception
            ret = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(odbcCmd, odbcReader)
        Return (ret)

    End Function


End Class
