' Keeps one row of the 사업장정보 table in public fields and moves it between the database and the
' screens over ODBC. Each database method first asks DatabaseManager.g_canDoQuery, gets a command
' and reader from setodbcCmd, and returns them through resetodbcCmd on both the normal path and
' the exception path. write레코드 chooses INSERT or UPDATE by probing Id and reads back the generated
' ID, while read레코드 and read레코드byDB명 fill the fields from one matching row. loadSpread fills a
' FarPoint sheet using the 조건_ fields, which callers set beforehand, and load목록 fills a ComboBox
' with active sites.
Imports System.Data.Odbc
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Imports Microsoft.VisualBasic.MsgBoxResult
Imports Microsoft.VisualBasic.MsgBoxStyle
Imports Microsoft.VisualBasic.Strings

Public Class cls사업장정보
	Public Const clsName As String = "사업장정보"

	''' <summary>
	''' Screen id passed to g_canDoQuery by every instance method. It comes from the constructor
	''' argument and defaults to "".
	''' </summary>
	Public scrid As String = ""

	''' <summary>
	''' Holds 0 (the value of Nothing for Long) until a row is read or inserted. write레코드 treats 0
	''' as "always insert", and read레코드byDB명 gives up when it is 0 and no DB명 is given.
	''' </summary>
	Public Id As Long
	Public 사업장코드 As String
	Public 사업장명 As String
	Public 사업자번호 As String
	Public 대표자명 As String
	Public 전화번호 As String
	Public 휴대전화 As String
	Public 팩스번호 As String
	Public 이메일 As String
	Public 우편번호 As String
	Public 주소 As String
	Public DB소유자명 As String
	Public DB명 As String
	Public 사용여부 As String
	Public 등록일시 As DateTime
	Public 등록자 As String
	Public 수정일시 As DateTime
	Public 수정자 As String

	''' <summary>
	''' Search state read only by loadSpread. 조건_검색필드 must equal one of the seven field names that
	''' loadSpread compares, or the keyword is ignored. An empty 조건_사용여부 removes the status filter,
	''' and 결과_자료개수 receives the number of rows loaded.
	''' </summary>
	Public 조건_검색필드 As String = "사업장명"
	Public 조건_검색어 As String = ""
	Public 조건_사용여부 As String = cls사용여부.사용
	Public 조건_자료개수 As Integer = 0
	Public 결과_자료개수 As Integer = 0

	''' <summary>
	''' These widths match the VARCHAR/CHAR sizes in create사업장정보, for example 사업장코드 VARCHAR(10) and
	''' 주소 VARCHAR(255). checkField passes each one to EStr, so a width change here needs the same
	''' change in the table.
	''' </summary>
	Public Const FLEN_사업장코드 As Integer = 10
	Public Const FLEN_사업장명 As Integer = 128
	Public Const FLEN_사업자번호 As Integer = 13
	Public Const FLEN_대표자명 As Integer = 32
	Public Const FLEN_전화번호 As Integer = 32
	Public Const FLEN_휴대전화 As Integer = 32
	Public Const FLEN_팩스번호 As Integer = 32
	Public Const FLEN_이메일 As Integer = 64
	Public Const FLEN_우편번호 As Integer = 7
	Public Const FLEN_주소 As Integer = 255
	Public Const FLEN_DB소유자명 As Integer = 64
	Public Const FLEN_DB명 As Integer = 64
	Public Const FLEN_사용여부 As Integer = 1
	Public Const FLEN_등록자 As Integer = 32
	Public Const FLEN_수정자 As Integer = 32

	''' <summary>
	''' Each value is both a sheet column index and an index into strFieldList, so the two lists
	''' must stay in the same order. There are 18 entries before COUNT, matching the 18 names in
	''' strFieldList.
	''' </summary>
	Public Enum COL_LIST
		사업장코드
		사용여부
		사업장명
		DB명
		DB소유자명
		사업자번호
		대표자명
		전화번호
		휴대전화
		팩스번호
		이메일
		우편번호
		주소
		등록일시
		등록자
		수정일시
		수정자
		Id
		COUNT
	End Enum

	''' <summary>
	''' loadSpread uses these names as DataTable column names for row(...). The position of each
	''' entry must equal its COL_LIST value.
	''' </summary>
	Public strFieldList() As String = { _
			"사업장코드" _
			, "사용여부" _
			, "사업장명" _
			, "DB명" _
			, "DB소유자명" _
			, "사업자번호" _
			, "대표자명" _
			, "전화번호" _
			, "휴대전화" _
			, "팩스번호" _
			, "이메일" _
			, "우편번호" _
			, "주소" _
			, "등록일시" _
			, "등록자" _
			, "수정일시" _
			, "수정자" _
			, "ID" _
			}

	''' <summary>
	''' Every SQL statement in this class concatenates this shared name, so changing it at runtime
	''' redirects all reads and writes.
	''' </summary>
	Public Shared TBLNAME_사업장정보 As String = "사업장정보"
	Public Shared TBLNAME_사업장정보_default As String = "사업장정보"

	Public Sub New(Optional ByVal scr_id As String = "")
		scrid = scr_id

		initAll()
	End Sub
	Public Sub initAll()
		initKey()
		initData()
	End Sub
	''' <summary>
	''' Resets the key. Id goes back to 0 so the next write inserts, and 사업장코드 takes the current
	''' work environment's site code.
	''' </summary>
	Public Sub initKey()
		With Me
			.Id = Nothing
			.사업장코드 = Common.g_작업환경.사업장코드
		End With
	End Sub
	''' <summary>
	''' Dates are set to Nothing, i.e. DateTime.MinValue (year 1). This is the same value the read
	''' methods produce for a NULL column.
	''' </summary>
	Public Sub initData()
		With Me
			.사업장명 = ""
			.사업자번호 = ""
			.대표자명 = ""
			.전화번호 = ""
			.휴대전화 = ""
			.팩스번호 = ""
			.이메일 = ""
			.우편번호 = ""
			.주소 = ""
			.DB소유자명 = ""
			.DB명 = ""
			.사용여부 = cls사용여부.사용
			.등록일시 = Nothing
			.등록자 = ""
			.수정일시 = Nothing
			.수정자 = ""
		End With
	End Sub
	''' <summary>
	''' ODBC binds "?" markers by position, not by name, so values must be passed in the same order
	''' as the markers appear in the SQL. Clear removes parameters left on the shared command by an
	''' earlier statement, and a Nothing value is bound as "".
	''' </summary>
	Private Shared Sub setParams(ByVal cmd As OdbcCommand, ByVal ParamArray values() As String)
		cmd.Parameters.Clear()
		For Each value As String In values
			cmd.Parameters.AddWithValue("?", If(value, ""))
		Next
	End Sub
	Public Shared Function create사업장정보(ByVal scrid As String) As Boolean
		Dim bRtn As Boolean = True
		Dim cmd As OdbcCommand
		Dim dr As OdbcDataReader
		Dim strSQL As String
		Try
			' When the query gate refuses, a message is shown and the function returns before any
			' command is taken, so resetodbcCmd is not reached on this path.
			If DatabaseManager.g_canDoQuery(scrid) = False Then
				MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
				Return False
			End If
			Call DatabaseManager.setodbcCmd(cmd, dr)

			strSQL = "CREATE TABLE " & TBLNAME_사업장정보 & "("
			' Only the identity column syntax depends on the database type. MYSQL uses
			' AUTO_INCREMENT, and every other type gets IDENTITY(1,1).
			Select Case Common.g_작업환경.DB종류
				Case "MYSQL"
					strSQL = strSQL & "ID      INTEGER NOT NULL AUTO_INCREMENT,"
				Case Else
					strSQL = strSQL & "ID      INTEGER IDENTITY(1,1) NOT NULL,"
			End Select
			strSQL = strSQL & "사업장코드      VARCHAR(10)     NOT NULL DEFAULT '',"
			strSQL = strSQL & "사업장명        VARCHAR(128)     NULL,"
			strSQL = strSQL & "사업자번호      VARCHAR(13)     NULL,"
			strSQL = strSQL & "대표자명        VARCHAR(32)     NULL,"
			strSQL = strSQL & "전화번호        VARCHAR(32)     NULL,"
			strSQL = strSQL & "휴대전화        VARCHAR(32)     NULL,"
			strSQL = strSQL & "팩스번호        VARCHAR(32)     NULL,"
			strSQL = strSQL & "이메일          VARCHAR(64)     NULL,"
			strSQL = strSQL & "우편번호        VARCHAR(07)     NULL,"
			strSQL = strSQL & "주소            VARCHAR(255)    NULL,"
			strSQL = strSQL & "DB소유자명      VARCHAR(64)     NULL,"
			strSQL = strSQL & "DB명            VARCHAR(64)     NULL,"
			strSQL = strSQL & "사용여부        CHAR(1)         NULL DEFAULT '1',"
			strSQL = strSQL & "등록일시        DATETIME        NULL ,"
			strSQL = strSQL & "등록자          VARCHAR (32)    NULL ,"
			strSQL = strSQL & "수정일시        DATETIME        NULL ,"
			strSQL = strSQL & "수정자          VARCHAR (32)    NULL ,"
			' 사업장코드 is the primary key, so inserting a duplicate code fails. ID is only unique,
			' and it is the value the other methods use to find a row.
			strSQL = strSQL & "CONSTRAINT 사업장정보_PK PRIMARY KEY (사업장코드),"
			strSQL = strSQL & "CONSTRAINT 사업장정보_U1 UNIQUE (ID)"
			' The DatabaseManager charset suffix goes after the closing parenthesis of the column
			' list.
			strSQL = strSQL & ")" & DatabaseManager.g_strCHARSET

			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()

			' Indexes 1–6 cover columns loadSpread can search with LIKE, index 7 covers the
			' registration stamp, and index 8 covers DB명, which read레코드byDB명 filters on.
			strSQL = "CREATE INDEX 사업장정보_IDX1 ON " & TBLNAME_사업장정보 & " (사업장명)"
			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()

			strSQL = "CREATE INDEX 사업장정보_IDX2 ON " & TBLNAME_사업장정보 & " (사업자번호)"
			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()

			strSQL = "CREATE INDEX 사업장정보_IDX3 ON " & TBLNAME_사업장정보 & " (전화번호)"
			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()

			strSQL = "CREATE INDEX 사업장정보_IDX4 ON " & TBLNAME_사업장정보 & " (휴대전화)"
			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()

			strSQL = "CREATE INDEX 사업장정보_IDX5 ON " & TBLNAME_사업장정보 & " (이메일)"
			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()

			strSQL = "CREATE INDEX 사업장정보_IDX6 ON " & TBLNAME_사업장정보 & " (주소)"
			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()

			strSQL = "CREATE INDEX 사업장정보_IDX7 ON " & TBLNAME_사업장정보 & " (등록일시, 등록자)"
			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()

			strSQL = "CREATE INDEX 사업장정보_IDX8 ON " & TBLNAME_사업장정보 & " (DB명)"
			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()
		Catch ex As Exception
		End Try
		Call DatabaseManager.resetodbcCmd(cmd, dr)
		Return bRtn
	End Function
	''' <summary>
	''' Seeds the default BP001 row named 본사 for the current database. Id 0 forces the INSERT
	''' branch, and write레코드(False) runs without opening its own transaction. The result of that
	''' write is returned.
	''' </summary>
	Public Shared Function 기본자료추가()
		Dim bRtn As Boolean = True
		Dim item As New cls사업장정보("")
		With item
			.Id = 0
			.사업장코드 = "BP001"
			.사업장명 = "본사"
			.DB명 = Common.g_작업환경.DB명
			.DB소유자명 = ""

			' Only MSSQL gets "dbo" as the owner name; every other database type keeps "".
			Select Case Common.g_작업환경.DB종류
				Case "MSSQL"
					.DB소유자명 = "dbo"
				Case Else
			End Select

			bRtn = .write레코드(False)
		End With

		Return bRtn
	End Function
	''' <summary>
	''' write레코드 calls this before binding parameters, so each stored string is what EStr returns
	''' for the field's FLEN width.
	''' </summary>
	Public Sub checkField()
		With Me
			.사업장코드 = DatabaseManager.EStr(.사업장코드, FLEN_사업장코드)
			.사업장명 = DatabaseManager.EStr(.사업장명, FLEN_사업장명)
			.사업자번호 = DatabaseManager.EStr(.사업자번호, FLEN_사업자번호)
			.대표자명 = DatabaseManager.EStr(.대표자명, FLEN_대표자명)
			.전화번호 = DatabaseManager.EStr(.전화번호, FLEN_전화번호)
			.휴대전화 = DatabaseManager.EStr(.휴대전화, FLEN_휴대전화)
			.팩스번호 = DatabaseManager.EStr(.팩스번호, FLEN_팩스번호)
			.이메일 = DatabaseManager.EStr(.이메일, FLEN_이메일)
			.우편번호 = DatabaseManager.EStr(.우편번호, FLEN_우편번호)
			.주소 = DatabaseManager.EStr(.주소, FLEN_주소)
			.DB소유자명 = DatabaseManager.EStr(.DB소유자명, FLEN_DB소유자명)
			.DB명 = DatabaseManager.EStr(.DB명, FLEN_DB명)
			.사용여부 = DatabaseManager.EStr(.사용여부, FLEN_사용여부)
			.등록자 = DatabaseManager.EStr(.등록자, FLEN_등록자)
			.수정자 = DatabaseManager.EStr(.수정자, FLEN_수정자)
		End With
	End Sub
	Public Function write레코드(Optional ByVal bUseTrans As Boolean = True) As Boolean
		Dim ret As Boolean = False
		Dim cmd As OdbcCommand
		Dim dr As OdbcDataReader
		Dim strSQL As String
		Dim bNewRec As Boolean = True
		Dim bTrans As Boolean = False

		Try
			' Exit Try skips to the tail, where resetodbcCmd runs with cmd never set and the
			' function returns False.
			If DatabaseManager.g_canDoQuery(scrid) = False Then
				Exit Try
			End If

			If bUseTrans = True Then
				Call DatabaseManager.beginTrans()
				bTrans = True
			End If

			Call DatabaseManager.setodbcCmd(cmd, dr)

			Call checkField()

			' A nonzero Id whose row no longer exists also takes the INSERT branch. In that case
			' Id is replaced by the newly generated ID.
			If Id <> Nothing Then
				strSQL = "SELECT ID FROM " & TBLNAME_사업장정보
				strSQL = strSQL & " WHERE ID=" & Id
				cmd.CommandText = strSQL
				dr = cmd.ExecuteReader()
				If dr.HasRows = True Then
					bNewRec = False
				End If
				dr.Close()
			End If

			If bNewRec = True Then
				등록일시 = Now
				등록자 = Common.g_작업환경.작업자아이디
				' ID is left out so the database generates it. The timestamp is inlined as a
				' literal, which leaves 14 markers: 13 before the date and 1 for 등록자. The
				' setParams call below supplies them in that same order.
				strSQL = "INSERT INTO " & TBLNAME_사업장정보
				strSQL = strSQL & "(사업장코드, 사업장명"
				strSQL = strSQL & ", 사업자번호, 대표자명, 전화번호, 휴대전화, 팩스번호"
				strSQL = strSQL & ", 이메일, 우편번호, 주소, DB소유자명, DB명"
				strSQL = strSQL & ", 사용여부"
				strSQL = strSQL & ", 등록일시, 등록자)"
				strSQL = strSQL & " VALUES ("
				strSQL = strSQL & " ?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ", " & cls공통.getStrDateFull(등록일시, True)
				strSQL = strSQL & ",?"
				strSQL = strSQL & ")"

				cmd.CommandText = strSQL
				setParams(cmd, 사업장코드, 사업장명, 사업자번호, 대표자명, 전화번호, 휴대전화, 팩스번호, _
						이메일, 우편번호, 주소, DB소유자명, DB명, 사용여부, 등록자)
				cmd.ExecuteNonQuery()

				' Reads back the generated ID by code, the same timestamp literal and the
				' registering user. Since 사업장코드 is the primary key, at most one row can match. If
				' none matches, Id keeps its previous value.
				strSQL = "SELECT ID FROM " & TBLNAME_사업장정보
				strSQL = strSQL & " WHERE 사업장코드=?"
				strSQL = strSQL & " AND 등록일시=" & cls공통.getStrDateFull(등록일시, True)
				strSQL = strSQL & " AND 등록자=?"

				cmd.CommandText = strSQL
				setParams(cmd, 사업장코드, 등록자)
				dr = cmd.ExecuteReader()
				If dr.HasRows = True Then
					dr.Read()
					Id = CLng(cls공통.checknull(dr("ID"), "L"))
				End If
				dr.Close()
			Else
				수정일시 = Now
				수정자 = Common.g_작업환경.작업자아이디
				' The UPDATE never touches 사업장코드 or the 등록 columns, so a code change on an
				' existing Id is not saved. There are 13 markers, with 수정일시 inlined between 사용여부
				' and 수정자.
				strSQL = "UPDATE " & TBLNAME_사업장정보
				strSQL = strSQL & " SET "
				strSQL = strSQL & "  사업장명=?"
				strSQL = strSQL & ", 사업자번호=?"
				strSQL = strSQL & ", 대표자명=?"
				strSQL = strSQL & ", 전화번호=?"
				strSQL = strSQL & ", 휴대전화=?"
				strSQL = strSQL & ", 팩스번호=?"
				strSQL = strSQL & ", 이메일=?"
				strSQL = strSQL & ", 우편번호=?"
				strSQL = strSQL & ", 주소=?"
				strSQL = strSQL & ", DB소유자명=?"
				strSQL = strSQL & ", DB명=?"
				strSQL = strSQL & ", 사용여부=?"
				strSQL = strSQL & ", 수정일시=" & cls공통.getStrDateFull(수정일시, True)
				strSQL = strSQL & ", 수정자=?"
				strSQL = strSQL & " WHERE ID=" & Id

				cmd.CommandText = strSQL
				setParams(cmd, 사업장명, 사업자번호, 대표자명, 전화번호, 휴대전화, 팩스번호, _
						이메일, 우편번호, 주소, DB소유자명, DB명, 사용여부, 수정자)
				cmd.ExecuteNonQuery()
			End If

			' bTrans is cleared after the commit so the rollback guard after End Try does nothing
			' on success.
			If bTrans = True Then
				Call DatabaseManager.commitTrans()
				bTrans = False
			End If

			ret = True
		Catch ex As Exception
			Call DatabaseManager.resetodbcCmd(cmd, dr)
			If bTrans = True Then
				Call DatabaseManager.rollbackTrans()
				bTrans = False
			End If
			Throw New Exception(ex.ToString)
		End Try
		Call DatabaseManager.resetodbcCmd(cmd, dr)
		' This guard ensures a transaction opened by this call is never left open on return.
		If bTrans = True Then
			Call DatabaseManager.rollbackTrans()
			bTrans = False
		End If
		Return ret
	End Function
	''' <summary>
	''' Returns True when at least one row has the given code. A refused query gate returns False
	''' without querying.
	''' </summary>
	Public Function exist레코드(ByVal str사업장코드 As String) As Boolean
		Dim ret As Boolean = False
		Dim bRtn As Boolean = False
		Dim cmd As OdbcCommand
		Dim dr As OdbcDataReader
		Dim strSQL As String
		Try
			If DatabaseManager.g_canDoQuery(scrid) = False Then
				Exit Try
			End If
			Call DatabaseManager.setodbcCmd(cmd, dr)

			strSQL = "SELECT 사업장코드 FROM " & TBLNAME_사업장정보
			strSQL = strSQL & " WHERE 사업장코드=?"
			cmd.CommandText = strSQL
			setParams(cmd, str사업장코드)
			dr = cmd.ExecuteReader()
			If dr.HasRows = True Then
				ret = True
			End If
			dr.Close()
		Catch ex As Exception
			Call DatabaseManager.resetodbcCmd(cmd, dr)
			Throw New Exception(ex.ToString)
		End Try
		Call DatabaseManager.resetodbcCmd(cmd, dr)
		Return ret
	End Function
	''' <summary>
	''' A blank or whitespace-only code (Trim gives "") deletes by the current Id. Otherwise every
	''' row with that code is deleted. With bUseTrans False, the caller's transaction governs the
	''' delete.
	''' </summary>
	Public Function delete레코드(Optional ByVal str사업장코드 As String = "", _
										Optional ByVal bUseTrans As Boolean = True) As Boolean
		Dim ret As Boolean = False
		Dim bTrans As Boolean = False
		Dim cmd As OdbcCommand
		Dim dr As OdbcDataReader
		Dim strSQL As String
		Try
			If DatabaseManager.g_canDoQuery(scrid) = False Then
				Exit Try
			End If

			If bUseTrans = True Then
				Call DatabaseManager.beginTrans()
				bTrans = True
			End If

			Call DatabaseManager.setodbcCmd(cmd, dr)

			strSQL = "DELETE FROM " & TBLNAME_사업장정보
			If Trim(str사업장코드) = "" Then
				strSQL = strSQL & " WHERE ID=" & Id
				cmd.Parameters.Clear()
			Else
				strSQL = strSQL & " WHERE 사업장코드=?"
				setParams(cmd, str사업장코드)
			End If
			cmd.CommandText = strSQL
			cmd.ExecuteNonQuery()

			If bTrans = True Then
				Call DatabaseManager.commitTrans()
				bTrans = False
			End If
			ret = True
		Catch ex As Exception
			ret = False
			Call DatabaseManager.resetodbcCmd(cmd, dr)
			If bTrans = True Then
				Call DatabaseManager.rollbackTrans()
				bTrans = False
			End If
			Throw New Exception(ex.ToString)
		End Try
		Call DatabaseManager.resetodbcCmd(cmd, dr)
		If bTrans = True Then
			Call DatabaseManager.rollbackTrans()
			bTrans = False
		End If
		Return ret
	End Function
	''' <summary>
	''' Returns True whenever the query runs, even if no row matched. In that case every field keeps
	''' its previous value, so callers cannot use the result alone to tell whether a row was found.
	''' </summary>
	Public Function read레코드(Optional ByVal str사업장코드 As String = "") As Boolean
		Dim ret As Boolean = False
		Dim cmd As OdbcCommand
		Dim dr As OdbcDataReader
		Dim strSQL As String
		Dim strDate As String
		Try
			If DatabaseManager.g_canDoQuery(scrid) = False Then
				Exit Try
			End If
			Call DatabaseManager.setodbcCmd(cmd, dr)

			strSQL = "SELECT * FROM " & TBLNAME_사업장정보
			If Trim(str사업장코드) = "" Then
				strSQL = strSQL & " WHERE ID=" & Id
				cmd.Parameters.Clear()
			Else
				strSQL = strSQL & " WHERE 사업장코드=?"
				setParams(cmd, str사업장코드)
			End If
			cmd.CommandText = strSQL
			dr = cmd.ExecuteReader()
			If dr.HasRows = True Then
				dr.Read()
				Id = CLng(cls공통.checknull(dr("ID"), "L"))
				사업장코드 = cls공통.checknull(dr("사업장코드"), "S")
				사업장명 = cls공통.checknull(dr("사업장명"), "S")
				사업자번호 = cls공통.checknull(dr("사업자번호"), "S")
				대표자명 = cls공통.checknull(dr("대표자명"), "S")
				전화번호 = cls공통.checknull(dr("전화번호"), "S")
				휴대전화 = cls공통.checknull(dr("휴대전화"), "S")
				팩스번호 = cls공통.checknull(dr("팩스번호"), "S")
				이메일 = cls공통.checknull(dr("이메일"), "S")
				우편번호 = cls공통.checknull(dr("우편번호"), "S")
				주소 = cls공통.checknull(dr("주소"), "S")
				DB소유자명 = cls공통.checknull(dr("DB소유자명"), "S")
				DB명 = cls공통.checknull(dr("DB명"), "S")
				사용여부 = cls공통.checknull(dr("사용여부"), "S")
				' A NULL or empty date becomes "0001-01-01", so it parses to DateTime.MinValue,
				' the same value initData sets. Other values go through Date.Parse in the current
				' culture.
				strDate = cls공통.checknull(dr("등록일시"), "S")
				If strDate = "" Then strDate = "0001-01-01"
				등록일시 = Date.Parse(strDate)
				등록자 = cls공통.checknull(dr("등록자"), "S")
				strDate = cls공통.checknull(dr("수정일시"), "S")
				If strDate = "" Then strDate = "0001-01-01"
				수정일시 = Date.Parse(strDate)
				수정자 = cls공통.checknull(dr("수정자"), "S")
			End If
			dr.Close()
			ret = True
		Catch ex As Exception
			Call DatabaseManager.resetodbcCmd(cmd, dr)
			Throw New Exception(ex.ToString)
		End Try
		Call DatabaseManager.resetodbcCmd(cmd, dr)
		Return ret
	End Function
	''' <summary>
	''' Works like read레코드 but selects by DB명. The query has no ORDER BY, so if several rows share a
	''' DB명, the first row the reader returns wins.
	''' </summary>
	Public Function read레코드byDB명(Optional ByVal strDB명 As String = "") As Boolean
		Dim ret As Boolean = False
		Dim cmd As OdbcCommand
		Dim dr As OdbcDataReader
		Dim strSQL As String
		Dim strDate As String
		Try
			If DatabaseManager.g_canDoQuery(scrid) = False Then
				Exit Try
			End If
			Call DatabaseManager.setodbcCmd(cmd, dr)

			strSQL = "SELECT * FROM " & TBLNAME_사업장정보
			If Trim(strDB명) = "" Then
				' With neither a DB명 nor an Id, nothing is queried and the function returns False.
				If Id = Nothing Then
					Exit Try
				End If
				strSQL = strSQL & " WHERE ID=" & Id
				cmd.Parameters.Clear()
			Else
				strSQL = strSQL & " WHERE DB명=?"
				setParams(cmd, strDB명)
			End If
			cmd.CommandText = strSQL
			dr = cmd.ExecuteReader()
			If dr.HasRows = True Then
				dr.Read()
				Id = CLng(cls공통.checknull(dr("ID"), "L"))
				사업장코드 = cls공통.checknull(dr("사업장코드"), "S")
				사업장명 = cls공통.checknull(dr("사업장명"), "S")
				사업자번호 = cls공통.checknull(dr("사업자번호"), "S")
				대표자명 = cls공통.checknull(dr("대표자명"), "S")
				전화번호 = cls공통.checknull(dr("전화번호"), "S")
				휴대전화 = cls공통.checknull(dr("휴대전화"), "S")
				팩스번호 = cls공통.checknull(dr("팩스번호"), "S")
				이메일 = cls공통.checknull(dr("이메일"), "S")
				우편번호 = cls공통.checknull(dr("우편번호"), "S")
				주소 = cls공통.checknull(dr("주소"), "S")
				DB소유자명 = cls공통.checknull(dr("DB소유자명"), "S")
				DB명 = cls공통.checknull(dr("DB명"), "S")
				사용여부 = cls공통.checknull(dr("사용여부"), "S")
				strDate = cls공통.checknull(dr("등록일시"), "S")
				If strDate = "" Then strDate = "0001-01-01"
				등록일시 = Date.Parse(strDate)
				등록자 = cls공통.checknull(dr("등록자"), "S")
				strDate = cls공통.checknull(dr("수정일시"), "S")
				If strDate = "" Then strDate = "0001-01-01"
				수정일시 = Date.Parse(strDate)
				수정자 = cls공통.checknull(dr("수정자"), "S")
			End If
			dr.Close()
			ret = True
		Catch ex As Exception
			Call DatabaseManager.resetodbcCmd(cmd, dr)
			Throw New Exception(ex.ToString)
		End Try
		Call DatabaseManager.resetodbcCmd(cmd, dr)
		Return ret
	End Function

	''' <summary>
	''' Produces the next code in the "BP" + three digits form. For example, a maximum of "BP007"
	''' gives Substring(2,3) = "007", then 7 + 1 = 8, then "BP008". An empty table gives "BP001".
	''' </summary>
	Public Function get신규코드() As String
		Dim bRtn As Boolean = False
		Dim cmd As OdbcCommand
		Dim dr As OdbcDataReader
		Dim strSQL As String
		Dim strRtn As String = ""
		Try
			If DatabaseManager.g_canDoQuery(scrid) = False Then
				Exit Try
			End If
			Call DatabaseManager.setodbcCmd(cmd, dr)

			' MAX compares the codes as strings, so it finds the highest number only while every
			' code has the same length. Active and inactive sites both count toward the maximum.
			strSQL = "SELECT MAX(사업장코드) AS 최종사업장코드 FROM " & TBLNAME_사업장정보
			cmd.CommandText = strSQL
			dr = cmd.ExecuteReader()
			If dr.HasRows = True Then
				dr.Read()
				strRtn = cls공통.checknull(dr("최종사업장코드"), "S")
			End If
			dr.Close()

			Dim lastno As Integer = 0
			If strRtn <> "" Then
				' Characters 2–4 are read as the number, so a maximum code shorter than five
				' characters makes Substring throw, and the error is rethrown. After 999, D3
				' formatting yields four digits, e.g. "BP1000".
				lastno = CInt(cls공통.checknull(strRtn.Substring(2, 3), "N"))
			End If
			lastno = lastno + 1
			strRtn = "BP" & String.Format("{0:D3}", lastno)

			bRtn = True
		Catch ex As Exception
			Call DatabaseManager.resetodbcCmd(cmd, dr)
			Throw New Exception(ex.ToString)
		End Try
		Call DatabaseManager.resetodbcCmd(cmd, dr)
		Return strRtn
	End Function
	''' <summary>
	''' Adds one "사업장명=사업장코드" item per active site, ordered by name. The ComboBox is not cleared
	''' first, so repeated calls append duplicates unless the caller clears it. The gate uses a
	''' fixed id string because this method is shared.
	''' </summary>
	Public Shared Function load목록(ByRef cb As ComboBox) As Boolean
		Dim ret As Boolean = False
		Dim cmd As OdbcCommand
		Dim dr As OdbcDataReader
		Dim strSQL As String
		Dim strListItem As String
		Try
			If DatabaseManager.g_canDoQuery("cls사업장정보.load목록()") = False Then
				Exit Try
			End If

			Call DatabaseManager.setodbcCmd(cmd, dr)

			strSQL = "SELECT 사업장코드, 사업장명 FROM " & TBLNAME_사업장정보
			strSQL = strSQL & " WHERE "
			strSQL = strSQL & " 사용여부='" & cls사용여부.사용 & "'"
			strSQL = strSQL & " ORDER BY 사업장명"

			cmd.CommandText = strSQL
			dr = cmd.ExecuteReader()
			Do Until dr.Read() = False
				strListItem = cls공통.checknull(dr("사업장명"), "S")
				strListItem = strListItem & "=" & cls공통.checknull(dr("사업장코드"), "S")
				cb.Items.Add(strListItem)
			Loop
			dr.Close()
			ret = True
		Catch ex As Exception
			Call DatabaseManager.resetodbcCmd(cmd, dr)
			Throw New Exception(ex.ToString)
		End Try
		Call DatabaseManager.resetodbcCmd(cmd, dr)
		Return ret
	End Function

	''' <summary>
	''' The sheet and 결과_자료개수 are reset before the gate check, so a refused query leaves an empty
	''' sheet. Each condition appends its "?" and its value to lstParam in the same order, which
	''' keeps the positional binding aligned.
	''' </summary>
	Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
		Dim bRtn As Boolean = False
		Dim cmd As OdbcCommand
		Dim dr As OdbcDataReader
		Dim da As New OdbcDataAdapter
		Dim dtb As New DataTable
		Dim row As DataRow
		Dim strSQL As String
		Dim strWhere As String
		Dim lstParam As New List(Of String)
		Dim intRow As Integer, intCol As Integer

		Dim i As Integer
		Dim strData As String
		Dim datDate As Date

		Dim intCount As Integer
		Dim colA As String
		Try
			결과_자료개수 = 0
			spread.ActiveSheet.RowCount = 0
			If DatabaseManager.g_canDoQuery(scrid) = False Then
				Exit Try
			End If

			Call DatabaseManager.setodbcCmd(cmd, dr)

			strWhere = ""

			If 조건_검색어 <> "" Then
				If strWhere <> "" Then
					strWhere = strWhere & " AND "
				End If
				If 조건_검색필드 = "사업장명" Then
					' For example, 조건_검색필드 "전화번호" with 검색어 "02" plus a status filter builds
					' "A.전화번호 like ? AND A.사용여부=?", with parameters "%02%" and 조건_사용여부.
					strWhere = strWhere & "   A.사업장명 like ?"
					' With "%" on both sides, the pattern matches values that contain the search
					' word anywhere. For example, "산" matches "부산" and "산업".
					lstParam.Add("%" & 조건_검색어 & "%")
				ElseIf 조건_검색필드 = "사업자번호" Then
					strWhere = strWhere & "       A.사업자번호 like ?"
					lstParam.Add("%" & 조건_검색어 & "%")
				ElseIf 조건_검색필드 = "대표자명" Then
					strWhere = strWhere & "       A.대표자명 like ?"
					lstParam.Add("%" & 조건_검색어 & "%")
				ElseIf 조건_검색필드 = "전화번호" Then
					strWhere = strWhere & "       A.전화번호 like ?"
					lstParam.Add("%" & 조건_검색어 & "%")
				ElseIf 조건_검색필드 = "휴대전화" Then
					strWhere = strWhere & "       A.휴대전화 like ?"
					lstParam.Add("%" & 조건_검색어 & "%")
				ElseIf 조건_검색필드 = "이메일" Then
					strWhere = strWhere & "       A.이메일 like ?"
					lstParam.Add("%" & 조건_검색어 & "%")
				ElseIf 조건_검색필드 = "주소" Then
					strWhere = strWhere & "       A.주소 like ?"
					lstParam.Add("%" & 조건_검색어 & "%")
				End If
			End If

			If 조건_사용여부 <> "" Then
				If strWhere <> "" Then
					strWhere = strWhere & " AND "
				End If
				strWhere = strWhere & " A.사용여부=?"
				lstParam.Add(조건_사용여부)
			End If

			strSQL = "SELECT A.* FROM " & TBLNAME_사업장정보 & " A"
			If strWhere <> "" Then
				strSQL = strSQL & " WHERE " & strWhere
			End If
			strSQL = strSQL & " ORDER BY A.사업장코드"

			cmd.CommandText = strSQL
			setParams(cmd, lstParam.ToArray())
			' The adapter runs the bound command into a DataTable. The loop then copies it cell by
			' cell, so the reader is not used here.
			da.SelectCommand = cmd
			dtb.Clear()
			da.Fill(dtb)
			Dim strType As String = ""
			intCount = dtb.Rows.Count
			결과_자료개수 = intCount
			intRow = 0
			For i = 0 To intCount - 1
				row = dtb.Rows(i)
				With spread.ActiveSheet
					' Because RowCount was set to 0, each result row adds one sheet row at index
					' intRow.
					If intRow >= .RowCount Then
						.AddRows(intRow, 1)
					End If
				End With
				' Columns 0 to 17 are written. COUNT is only a size marker and gets no column.
				For intCol = COL_LIST.사업장코드 To COL_LIST.Id
					strData = ""
					strType = "C"

					Select Case intCol
						' A stored "1" (the table default) becomes True; any other value,
						' including NULL, becomes False. The value is written with SetFormula
						' rather than SetValue.
						Case COL_LIST.사용여부
							strData = cls공통.checknull(row(strFieldList(intCol)), "S")
							strType = "B"
							If strData = "1" Then
								strData = "True"
							Else
								strData = "False"
							End If
						' Year 1 is the MinValue that stands for an empty date, so never-modified
						' rows show a blank 수정일시. Real dates are reformatted by getStrDateFull.
						Case COL_LIST.등록일시, COL_LIST.수정일시
							strData = cls공통.checknull(row(strFieldList(intCol)), "S")
							If strData <> "" Then
								datDate = Date.Parse(strData)
								If datDate.Year = 1 Then
									strData = ""
								Else
									strData = cls공통.getStrDateFull(datDate, True)
								End If
							End If
						Case Else
							If strFieldList(intCol) <> "" Then
								strData = cls공통.checknull(row(strFieldList(intCol)), "S")
							End If
					End Select
					With spread.ActiveSheet
						colA = strType
						Select Case colA
							Case "B"
								.SetFormula(intRow, intCol, strData)
							Case Else
								.SetValue(intRow, intCol, strData)
						End Select
					End With
				Next intCol
				intRow = intRow + 1
			Next i
			' The DataTable is emptied after copying, and only the sheet keeps the data.
			dtb.Clear()
			bRtn = True
		Catch ex As Exception
			bRtn = False
			Call DatabaseManager.resetodbcCmd(cmd, dr)
			Throw New Exception(ex.ToString)
		End Try
		Call DatabaseManager.resetodbcCmd(cmd, dr)
		Return bRtn
	End Function

End Class
