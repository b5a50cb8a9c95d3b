' Reads and writes the 화면정보 table over ODBC. It can create the table, fill a FarPoint grid with
' the rows in use, load one row into this object's fields, and return matching number and title
' lists. Every query method first gets a command and reader from DatabaseManager.setodbcCmd and
' gives them back with resetodbcCmd. The public fields are the buffer that read레코드 fills and
' get화면제목 reads. initKey and initData give them the same 'Y'/'N' defaults as the table columns.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Public Class cls화면정보
	Public Const className As String = "화면정보"
		
	''' <summary>
	''' Shared table name, concatenated into every SQL statement below.
	''' </summary>
	Public Shared TBLNAME_화면정보 As String = "화면정보"

	Public ID As Integer
	Public 화면번호 As String '► 화면번호 VARCHAR(6) /* 6 */ NULL ,
	Public 사용여부 As String '► 사용여부 char(1) /* 1 */  NULL DEFAULT 'Y',
	Public 화면제목 As String '► 화면제목 VARCHAR(50) /* 50 */  NULL ,
	Public 화면설명 As String '► 화면설명 VARCHAR(255) /* 255 */  NULL ,
	Public 비고 As String '► 비고 VARCHAR(128) /* 128 */  NULL ,
	Public 폐기여부 As String '► 폐기여부 VARCHAR(1) /* 1 */  NULL DEFAULT 'N',
    
	''' <summary>
	''' These grid column indexes follow the order of strFieldList; COL_화면리스트_COUNT bounds the copy
	''' loop in loadSpread화면리스트.
	''' </summary>
	Public Const COL_화면리스트_화면번호 As Integer = 0
	Public Const COL_화면리스트_화면제목 As Integer = 1
	Public Const COL_화면리스트_화면설명 As Integer = 2
	Public Const COL_화면리스트_비고 As Integer = 3
	Public Const COL_화면리스트_COUNT As Integer = 4

	''' <summary>
	''' Database column names in grid column order, so strFieldList(i) fills grid column i.
	''' </summary>
	Private strFieldList() As String

	
	Public Sub New()
		MyBase.New()
        strFieldList = New String() {"화면번호", "화면제목", "화면설명", "비고"}
		
		initKey()
		initData()
	End Sub

	Public Sub initKey()
		With Me
			.ID = 0
			.화면번호 = ""
		End With
	End Sub

	Public Sub initData()
		With Me
			.사용여부 = "Y"
			.화면제목 = ""
			.화면설명 = ""
			.비고 = ""
			.폐기여부 = "N"
		End With
	End Sub

	''' <summary>
	''' Returns False with a message only when g_canDoQuery refuses. Any exception from the CREATE
	''' statement is caught and discarded, so otherwise the result is True.
	''' </summary>
	Public Shared Function create화면정보(ByVal scrid As String) As Boolean
        Dim bOk As Boolean = True
        Dim mycmd As Odbc.OdbcCommand
        Dim myReader As Odbc.OdbcDataReader

        Dim strSql As String

        Try
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Return False
            End If
            DatabaseManager.setodbcCmd(mycmd, myReader)

            strSql = "CREATE TABLE " & TBLNAME_화면정보
            strSql = strSql & "("
            ' MySQL takes AUTO_INCREMENT; every other DB종류 gets IDENTITY(1,1) syntax.
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                strSql = strSql & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSql = strSql & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            strSql = strSql & "화면번호   VARCHAR (6) NULL ,"
            strSql = strSql & "사용여부   char (1) NULL  DEFAULT 'Y',"
            strSql = strSql & "화면제목   VARCHAR (50) NULL ,"
            strSql = strSql & "화면설명   VARCHAR (255) NULL ,"
            strSql = strSql & "비고       VARCHAR (128) NULL ,"
            strSql = strSql & "폐기여부   VARCHAR (1) NULL  DEFAULT 'N',"

            strSql = strSql & "CONSTRAINT U1_화면정보 UNIQUE (ID)"

            ' The charset suffix must follow the closing parenthesis of the column list.
            strSql = strSql & ") " & DatabaseManager.g_strCHARSET

            mycmd.CommandText = strSql
            mycmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        DatabaseManager.resetodbcCmd(mycmd, myReader)

        Return bOk
    End Function

    ''' <summary>
    ''' Rows are appended at index k as they are read. For example, the third row read gets k = 2,
    ''' AddRows(2, 1) inserts it, and cells (2,0) to (2,3) take its four fields.
    ''' </summary>
    Public Function loadSpread화면리스트(ByVal scrid As String, ByRef spread화면리스트 As FpSpread, Optional ByVal str정렬필드 As String = "화면번호", Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim bOk As Boolean = True
        Dim mycmd As Odbc.OdbcCommand
        Dim myReader As Odbc.OdbcDataReader

        Dim strSql As String
        Dim str폐기여부 As String = "N"
        Dim i, k As Integer
        Dim str내용 As String
        Dim sht1 As FarPoint.Win.Spread.SheetView

        ' Passing True lists discarded rows instead of current ones; the two are never mixed.
        If b폐기여부 Then str폐기여부 = "Y"

        If spread화면리스트 Is Nothing Then
            Throw New Exception("대상 스프레드가 지정되지 않았습니다.")
        End If

        ' The grid is emptied before the gate check, so a refused query still leaves it blank.
        spread화면리스트.ActiveSheet.RowCount = 0
        spread화면리스트.Refresh()

        If Not DatabaseManager.g_canDoQuery(scrid) Then
            Return False
        End If

        ' There is no Catch, so query errors reach the caller after the Finally block releases the
        ' command.
        Try
        DatabaseManager.setodbcCmd(mycmd, myReader)

        strSql = "SELECT * FROM " & TBLNAME_화면정보
        strSql &= " WHERE 사용여부='Y'"
        strSql &= " AND 폐기여부='" & str폐기여부 & "'"
        ' The sort field is concatenated into the SQL as given, so it must be a valid column
        ' expression.
        strSql &= " ORDER BY " & str정렬필드

        mycmd.CommandText = strSql
        myReader = mycmd.ExecuteReader()
        k = 0
        While myReader.Read()
            sht1 = spread화면리스트.ActiveSheet
            sht1.AddRows(k, 1)

            For i = 0 To COL_화면리스트_COUNT - 1
                str내용 = cls공통.checknull(myReader(strFieldList(i)), "S")
                sht1.Cells(k, i).Text = str내용
            Next

            k = k + 1
        End While
        myReader.Close()
        Finally
        DatabaseManager.resetodbcCmd(mycmd, myReader)
        End Try

        Return bOk
    End Function

	Public Function read레코드(ByVal scrid As String, ByVal str화면번호 As String) As Boolean
		Dim bOk As Boolean = True
		Dim mycmd As Odbc.OdbcCommand
		Dim myReader As Odbc.OdbcDataReader

		Dim strSql As String

		Try
			DatabaseManager.setodbcCmd(mycmd, myReader)
			
			If str화면번호 = "" Then
				Throw New Exception("화면번호가 지정되지 않았습니다.")
			End If

			strSql = "SELECT * FROM " & TBLNAME_화면정보
			strSql = strSql & " WHERE 화면번호=?"

			mycmd.CommandText = strSql
			mycmd.Parameters.Clear()
			mycmd.Parameters.AddWithValue("@화면번호", str화면번호)
			myReader = mycmd.ExecuteReader()
			mycmd.Parameters.Clear()
			
			' initData clears only the data fields. If no row matches, ID and 화면번호 keep their
			' previous values and the function still returns True.
			initData()
			If myReader.HasRows Then
				' Only the first matching row is loaded.
				myReader.Read()
				With Me
					.ID = cls공통.checknull(myReader.Item("id"), "N")
					.화면번호 = cls공통.checknull(myReader.Item("화면번호"), "S")
					.사용여부 = cls공통.checknull(myReader.Item("사용여부"), "S")

					If .사용여부 = "" Then .사용여부 = "Y"
					.화면제목 = cls공통.checknull(myReader.Item("화면제목"), "S")
					.화면설명 = cls공통.checknull(myReader.Item("화면설명"), "S")
					.비고 = cls공통.checknull(myReader.Item("비고"), "S")
					.폐기여부 = cls공통.checknull(myReader.Item("폐기여부"), "S")

					If .폐기여부 = "" Then .폐기여부 = "N"
				End With
			End If
			
			myReader.Close()
		Catch ex As Exception
			bOk = False
			DatabaseManager.resetodbcCmd(mycmd, myReader)
			Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
		End Try

		DatabaseManager.resetodbcCmd(mycmd, myReader)

		Return bOk
	End Function

	''' <summary>
	''' Returns "" both on error and when no row matches, because initData has already blanked 화면제목.
	''' </summary>
	Public Function get화면제목(ByVal scrid As String, ByVal str화면번호 As String) As String
		Dim bOk As Boolean
		bOk = read레코드(scrid, str화면번호)
		If bOk Then
			Return 화면제목
		End If
		Return ""
	End Function

	''' <summary>
	''' Fills two parallel lists: index i of each holds the same row, in screen-number order. The
	''' lists are created and cleared only when rows exist, so with no rows the caller's lists keep
	''' their earlier contents or stay Nothing.
	''' </summary>
	Public Shared Function load리스트(ByVal scrid As String, ByRef a화면번호 As ArrayList, ByRef a화면제목 As ArrayList) As Boolean
        Dim bOk As Boolean = True
        Dim mycmd As Odbc.OdbcCommand
        Dim myReader As Odbc.OdbcDataReader

        Dim strSql As String

        Try
            DatabaseManager.setodbcCmd(mycmd, myReader)

            strSql = "SELECT * FROM " & TBLNAME_화면정보
            strSql &= " WHERE 사용여부='Y' AND 폐기여부='N'"
            strSql &= " ORDER BY 화면번호"

            mycmd.CommandText = strSql
            myReader = mycmd.ExecuteReader()

            If myReader.HasRows Then
                If a화면번호 Is Nothing Then a화면번호 = New ArrayList
                If a화면제목 Is Nothing Then a화면제목 = New ArrayList
                a화면번호.Clear()
                a화면제목.Clear()

                While myReader.Read()
                    a화면번호.Add(cls공통.checknull(myReader.Item("화면번호"), "S"))
                    a화면제목.Add(cls공통.checknull(myReader.Item("화면제목"), "S"))
                End While
            End If

            myReader.Close()
        Catch ex As Exception
            bOk = False
            DatabaseManager.resetodbcCmd(mycmd, myReader)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(mycmd, myReader)

        Return bOk
    End Function
	
End Class
