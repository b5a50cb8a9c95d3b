''' <summary>
''' Keeps one G마켓 contact record in public fields and stores it in its own table through ODBC.
''' createDB테이블 builds that table with a primary key on 주문자, 아이디, 주문자전화 and 주문자핸드폰. write레코드
''' searches on the same four fields before choosing INSERT or UPDATE. Both methods take a command
''' from setodbcCmd and hand it back through resetodbcCmd, and every SQL value is bound positionally
''' to a ? placeholder.
''' </summary>
Public Class clsG마켓거래처정보

	Public scrid As String
	Public Const clsName As String = "G마켓거래처정보"
	''' <summary>
	''' Shared table name built into every SQL statement of this class; it is public, so other code
	''' can refer to the same table through it.
	''' </summary>
	Public Shared TBLNAME_G마켓거래처정보 As String = "G마켓거래처정보"


	''' <summary>
	''' Identity column of the table. initData zeroes it, and write레코드 neither reads nor writes it,
	''' so the database assigns it on INSERT.
	''' </summary>
	Public ID As Integer

	Public 만상_사용자아이디 As String

	Public 만상_거래처코드 As String
	Public 만상_거래처명 As String
	Public 만상_상호 As String

	Public 아이디 As String
	Public 주문자 As String
	Public 주문자이메일 As String
	Public 주문자전화 As String
	Public 주문자핸드폰 As String
	Public 수령인성명 As String
	Public 수령인전화 As String
	Public 수령인핸드폰 As String
	Public 수령인우편번호 As String
	Public 수령인주소 As String
	''' <summary>
	''' Y/N flags. initData sets all three to N, but write레코드 never binds them: INSERT writes the
	''' literals Y, N, N, and UPDATE leaves them unchanged.
	''' </summary>
	Public 신규거래처여부 As String
	Public 매칭여부 As String
	Public 만상등록여부 As String

	Public Sub New(Optional ByVal scr_id As String = "")
		scrid = scr_id
		initData()
	End Sub
	Public Sub initData()
		With Me
			.ID = 0
			.만상_사용자아이디 = ""
			.만상_거래처코드 = ""
			.만상_거래처명 = ""
			.만상_상호 = ""

			.아이디 = ""
			.주문자 = ""
			.주문자이메일 = ""
			.주문자전화 = ""
			.주문자핸드폰 = ""
			.수령인성명 = ""
			.수령인전화 = ""
			.수령인핸드폰 = ""
			.수령인우편번호 = ""
			.수령인주소 = ""
			.신규거래처여부 = "N"
			.매칭여부 = "N"
			.만상등록여부 = "N"
		End With
	End Sub
	''' <summary>
	''' Returns False without any message when CREATE TABLE throws, for example because the table
	''' already exists; only a g_canDoQuery refusal shows a message box.
	''' </summary>
	Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
		Dim odbcCmd As System.Data.Odbc.OdbcCommand
		Dim odbcReader As System.Data.Odbc.OdbcDataReader

		Dim bResult As Boolean = True

		Try
			If (g_canDoQuery(scrid) = False) Then
				MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
				Return False
			End If

			Call cls데이터테이블.initFirst()

			setodbcCmd(odbcCmd, odbcReader)

			Dim sCreate As String

			sCreate = "CREATE TABLE " & TBLNAME_G마켓거래처정보
			sCreate = sCreate & "("
			' MySQL gets AUTO_INCREMENT; any other DB종류 value gets the IDENTITY(1,1) syntax.
			If (g_작업환경.DB종류 = "MYSQL") Then
				sCreate = sCreate & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
			Else
				sCreate = sCreate & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
			End If

			sCreate = sCreate & "만상_사용자아이디  varchar(32) NULL ,"

			sCreate = sCreate & "만상_거래처코드    varchar(10) NULL ,"
			sCreate = sCreate & "만상_거래처명      varchar(50) NULL ,"
			sCreate = sCreate & "만상_상호          varchar(50) NULL ,"

			sCreate = sCreate & "아이디             varchar(32) not NULL default '',"
			sCreate = sCreate & "주문자             varchar(64) not NULL default '',"
			sCreate = sCreate & "주문자이메일       varchar(128) NULL default '',"
			sCreate = sCreate & "주문자전화         varchar(64) not NULL default '',"
			sCreate = sCreate & "주문자핸드폰       varchar(64) not NULL default '',"
			sCreate = sCreate & "수령인성명         varchar(64) NULL ,"
			sCreate = sCreate & "수령인전화         varchar(64) NULL ,"
			sCreate = sCreate & "수령인핸드폰       varchar(64) NULL ,"
			sCreate = sCreate & "수령인우편번호     varchar(11) NULL ,"
			sCreate = sCreate & "수령인주소         varchar(255) NULL ,"
			sCreate = sCreate & "신규거래처여부     char(1) NULL default 'N',"
			sCreate = sCreate & "매칭여부           char(1) NULL default 'N',"
			sCreate = sCreate & "만상등록여부       char(1) NULL default 'N',"

			' The primary key is the same four-column combination that write레코드 searches on, so
			' the database would also reject a duplicate INSERT.
			sCreate = sCreate & "constraint p1_G마켓거래처정보 primary key (주문자,아이디,주문자전화,주문자핸드폰),"
			sCreate = sCreate & "constraint u1_G마켓거래처정보 unique (ID)"

			' g_strCHARSET is appended after the closing parenthesis, so it must hold table
			' options the current database accepts.
			sCreate = sCreate & ") " & g_strCHARSET
			odbcCmd.CommandText = sCreate
			odbcCmd.ExecuteNonQuery()

		Catch ex As Exception
			bResult = False
		End Try

		resetodbcCmd(odbcCmd, odbcReader)
		Return bResult
	End Function
	''' <summary>
	''' When str기록방법 equals cls기록종류.추가, an existing row is an error; with any other value, a missing
	''' row is inserted and an existing one updated. Failures go to disErrMsg and return False.
	''' </summary>
	Public Function write레코드(ByVal str기록방법 As String) As Boolean
		Dim bResult As Boolean = False

		Dim bExist As Boolean = False

		Dim odbcCmd As System.Data.Odbc.OdbcCommand
		Dim odbcReader As System.Data.Odbc.OdbcDataReader

		Try
			setodbcCmd(odbcCmd, odbcReader)
			Dim strSQL As String

			strSQL = "SELECT * FROM " & TBLNAME_G마켓거래처정보
			strSQL = strSQL & " WHERE 주문자=?"
			strSQL = strSQL & " AND 아이디=?"
			strSQL = strSQL & " AND 주문자전화=?"
			strSQL = strSQL & " AND 주문자핸드폰=?"

			odbcCmd.CommandText = strSQL
			odbcCmd.Parameters.Clear()
			' & "" turns a Nothing field into a string so every parameter has a value; ODBC binds
			' these by position, so they must follow the placeholder order above.
			odbcCmd.Parameters.AddWithValue("?", 주문자 & "")
			odbcCmd.Parameters.AddWithValue("?", 아이디 & "")
			odbcCmd.Parameters.AddWithValue("?", 주문자전화 & "")
			odbcCmd.Parameters.AddWithValue("?", 주문자핸드폰 & "")
			odbcReader = odbcCmd.ExecuteReader()

			'존재여부 검사
			bExist = True
			' bExist ends True only when no matching row was found, and True selects the INSERT
			' branch below.
			If (odbcReader.HasRows = True) Then
				bExist = False
			End If
			' The reader is closed here because the same command is reused for the write that
			' follows.
			odbcReader.Close()

			'기록방법 추가시 거래처 검사
			If (str기록방법 = cls기록종류.추가 And bExist = False) Then
				Throw New Exception("거래처 [주문자='" & 주문자 & "', 아이디='" & 아이디 & "'" & ",'" & 주문자전화 & "','" & 주문자핸드폰 & "']이" & ControlChars.CrLf & "이미 존재하여 거래처을 추가할 수 없습니다")
			End If

			odbcCmd.Parameters.Clear()
			If (bExist = True) Then
				' INSERT fills only the contact fields, so the 만상_ columns stay NULL until a later
				' UPDATE supplies them.
				strSQL = "INSERT INTO " & TBLNAME_G마켓거래처정보
				strSQL = strSQL & "(아이디, 주문자, 주문자이메일, 주문자전화, 주문자핸드폰"
				strSQL = strSQL & ", 수령인성명, 수령인전화, 수령인핸드폰, 수령인우편번호, 수령인주소"
				strSQL = strSQL & ", 신규거래처여부, 매칭여부, 만상등록여부)"
				strSQL = strSQL & " VALUES ("
				strSQL = strSQL & "?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",?"
				strSQL = strSQL & ",'Y', 'N', 'N'"
				strSQL = strSQL & ")"

				odbcCmd.Parameters.AddWithValue("?", 아이디 & "")
				odbcCmd.Parameters.AddWithValue("?", 주문자 & "")
				odbcCmd.Parameters.AddWithValue("?", 주문자이메일 & "")
				odbcCmd.Parameters.AddWithValue("?", 주문자전화 & "")
				odbcCmd.Parameters.AddWithValue("?", 주문자핸드폰 & "")
				odbcCmd.Parameters.AddWithValue("?", 수령인성명 & "")
				odbcCmd.Parameters.AddWithValue("?", 수령인전화 & "")
				odbcCmd.Parameters.AddWithValue("?", 수령인핸드폰 & "")
				odbcCmd.Parameters.AddWithValue("?", 수령인우편번호 & "")
				odbcCmd.Parameters.AddWithValue("?", 수령인주소 & "")

			Else
				' UPDATE rewrites the 만상_ columns and the recipient details. The four key columns
				' appear only in the WHERE clause, so the matched row keeps its key.
				strSQL = "UPDATE " & TBLNAME_G마켓거래처정보
				strSQL = strSQL & " SET "
				strSQL = strSQL & " 만상_사용자아이디=?"
				strSQL = strSQL & ", 만상_거래처코드=?"
				strSQL = strSQL & ", 만상_거래처명=?"
				strSQL = strSQL & ", 만상_상호=?"

				strSQL = strSQL & ", 주문자이메일=?"
				strSQL = strSQL & ", 수령인성명=?"
				strSQL = strSQL & ", 수령인전화=?"
				strSQL = strSQL & ", 수령인핸드폰=?"
				strSQL = strSQL & ", 수령인우편번호=?"
				strSQL = strSQL & ", 수령인주소=?"

				strSQL = strSQL & " WHERE 주문자=?"
				strSQL = strSQL & " AND 아이디=?"
				strSQL = strSQL & " AND 주문자전화=?"
				strSQL = strSQL & " AND 주문자핸드폰=?"

				odbcCmd.Parameters.AddWithValue("?", 만상_사용자아이디 & "")
				odbcCmd.Parameters.AddWithValue("?", 만상_거래처코드 & "")
				odbcCmd.Parameters.AddWithValue("?", 만상_거래처명 & "")
				odbcCmd.Parameters.AddWithValue("?", 만상_상호 & "")
				odbcCmd.Parameters.AddWithValue("?", 주문자이메일 & "")
				odbcCmd.Parameters.AddWithValue("?", 수령인성명 & "")
				odbcCmd.Parameters.AddWithValue("?", 수령인전화 & "")
				odbcCmd.Parameters.AddWithValue("?", 수령인핸드폰 & "")
				odbcCmd.Parameters.AddWithValue("?", 수령인우편번호 & "")
				odbcCmd.Parameters.AddWithValue("?", 수령인주소 & "")
				odbcCmd.Parameters.AddWithValue("?", 주문자 & "")
				odbcCmd.Parameters.AddWithValue("?", 아이디 & "")
				odbcCmd.Parameters.AddWithValue("?", 주문자전화 & "")
				odbcCmd.Parameters.AddWithValue("?", 주문자핸드폰 & "")
			End If

			odbcCmd.CommandText = strSQL
			odbcCmd.ExecuteNonQuery()

			bResult = True

		Catch ex As Exception
			bResult = False
			resetodbcCmd(odbcCmd, odbcReader)

			disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
		End Try

		resetodbcCmd(odbcCmd, odbcReader)

		Return bResult
	End Function
End Class
