' Reads, writes and summarises account-ledger rows in TBLNAME_계정원장, taking an ODBC command from
' DatabaseManager.setodbcCmd and releasing it with resetodbcCmd on both the success and the
' failure path. The balance methods sum debit and credit amounts and sign the result by the
' account's 차대변구분 side, read from the 계정과목 table through a left join. Voucher rows carry 자료종류 '0',
' and opening-balance rows carry 자료종류 '1' at the 기초 date. write기초잔액 keeps those opening rows and
' calls 기초잔액집계여부_초기화 on 계정일계; 기초잔액집계 rebuilds the 계정일계 opening totals and then calls 기초잔액집계여부_설정.
' Rows are disposed by setting 폐기여부, and the balance and opening-balance queries read only rows
' marked 'N'.
Imports System.Data.Odbc

Partial Public Class cls계정원장

    'DB Layout Begin ==========================================================
    ''' <summary>
    ''' The insert in write계정원장레코드 relies on this column order. Keep both in step.
    ''' </summary>
    Public Const 계정원장레코드필드 As String = "사업장코드,거래일자,자료종류,전표번호,전표종류,표시전표종류,거래처코드,계정코드,적요,차변금액,대변금액,상대계정코드,비고,고객담당자,폐기여부"

    'DB Layout End ============================================================

    Public Overloads Function get계정원장잔액(ByRef 검색조건 As cls계정원장검색조건, ByRef d차변금액 As Double, ByRef d대변금액 As Double, ByRef d계정잔액 As Double _
            , Optional ByVal b시작일자포함 As Boolean = False) As Boolean
        Dim odbcCmd As OdbcCommand, odbcRd As OdbcDataReader
        Dim bRet As Boolean = True
        Dim str계정분류 As String
        ' Lower bound of the period: January 1 of the start date's year, wrapped in DATE_QT
        ' quotes. For example, a start date in March gives January 1 of that same year.
        Dim dt1월1일 As String = DatabaseManager.DATE_QT & Format(검색조건.시작일자.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
        Dim i As Integer, str기간 As String, str시작일자비교 As String, str마감일자비교 As String
        Try
            ' By default the window runs from January 1 up to, but not including, the start date,
            ' and it takes 자료종류 values up to '1', so both voucher rows and opening rows count.
            str시작일자비교 = " < " : str마감일자비교 = " <= "
            ' If the start is January 1 and b시작일자포함 is False, the window becomes that single day
            ' and only 자료종류 '1' rows count, so the result is the opening balance alone. With
            ' b시작일자포함 set, the start day's rows of both kinds are included.
            If b시작일자포함 Or ((검색조건.시작일자.Month = 1) And (검색조건.시작일자.Day = 1)) Then str시작일자비교 = " <= "
            If (Not b시작일자포함) And ((검색조건.시작일자.Month = 1) And (검색조건.시작일자.Day = 1)) Then str마감일자비교 = " = "

            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
            ' Placeholders are positional. The dates and 자료종류 are inlined as literals, so the only
            ' '?' marks are those in str기간, and they appear later in the SQL in the same order the
            ' parameters are added below.
            odbcCmd.Parameters.Clear()

            '계정종류 조건
            str기간 = ""
            str계정분류 = ""
            ' The account filters exclude one another: 계정분류 takes priority over 계정그룹, and the 계정코드
            ' array is used as an OR group only when both are empty. An empty array adds no
            ' account condition at all.
            If 검색조건.계정분류 <> "" Then
                If str기간 <> "" Then str기간 = str기간 & " and "
                str기간 = str기간 & " 계정.계정대분류=?"
                odbcCmd.Parameters.AddWithValue("?", 검색조건.계정분류)
            ElseIf 검색조건.계정그룹 <> "" Then
                If str기간 <> "" Then str기간 = str기간 & " and "
                str기간 = str기간 & " 계정.그룹식별자=?"
                odbcCmd.Parameters.AddWithValue("?", 검색조건.계정그룹)
            Else
                str계정분류 = ""
                For i = 0 To UBound(검색조건.계정코드)
                    If str계정분류 <> "" Then str계정분류 = str계정분류 & " or "
                    str계정분류 = str계정분류 & " 원장.계정코드=?"
                    ' A Nothing element is bound as an empty string, so it matches only rows whose
                    ' code is ''.
                    odbcCmd.Parameters.AddWithValue("?", If(검색조건.계정코드(i), ""))
                Next
                If str계정분류 <> "" Then
                    If str기간 <> "" Then str기간 = str기간 & " and "
                    str기간 = " (" & str계정분류 & ")"
                End If
            End If
            '거래처 조건절
            If 검색조건.거래처코드 <> "" Then
                If str기간 <> "" Then str기간 = str기간 & " and "
                str기간 = str기간 & " 원장.거래처코드=?"
                ' The customer filter is joined to the account filter with AND.
                odbcCmd.Parameters.AddWithValue("?", 검색조건.거래처코드)
            End If
            '폐기
            If str기간 <> "" Then str기간 = str기간 & " and "
            ' This condition is always appended, so str기간 is never empty and the " and " before it
            ' in the SQL never dangles.
            str기간 = str기간 & " 원장.폐기여부='N'"

            odbcCmd.CommandText = "select 계정.차대변구분, sum(원장.차변금액) as 차변금액, sum(원장.대변금액) as 대변금액 from " & TBLNAME_계정원장 & " 원장" _
                    & " left join " & cls계정과목.TBLNAME_계정과목 & " 계정 on 원장.계정코드=계정.계정코드" _
                    & " where 원장.거래일자 >=" & dt1월1일 _
                    & " and 원장.거래일자 " & str시작일자비교 & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT _
                    & " and 원장.자료종류 " & str마감일자비교 & "'" & "1" & "'" _
                    & " and " & str기간 _
                    & " group by 계정.차대변구분"
            odbcRd = odbcCmd.ExecuteReader

            ' The totals are reset before reading. If no rows come back, they stay 0 and the
            ' balance is 0.
            d차변금액 = 0 : d대변금액 = 0
            ' Every grouped row is added to the totals. The side is kept only when all
            ' 차대변구분 groups share it.
            If odbcRd.HasRows Then
                Dim str행구분 As String
                Dim b첫행 As Boolean = True
                While odbcRd.Read()
                    ' A NULL side, which means the ledger code has no 계정과목 row, becomes a string
                    ' through checknull. It forms its own group and can therefore make the side
                    ' mixed.
                    str행구분 = cls공통.checknull(odbcRd("차대변구분"), "S")
                    If b첫행 Then
                        str계정분류 = str행구분 : b첫행 = False
                    ElseIf str계정분류 <> str행구분 Then
                        str계정분류 = ""
                    End If
                    d차변금액 = d차변금액 + CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("차변금액")), "D"))
                    d대변금액 = d대변금액 + CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("대변금액")), "D"))
                End While
            End If
            odbcRd.Close()

            ' The balance is signed by the account's side; an unknown, missing or mixed side is treated
            ' as debit. For example, debit 500 and credit 200 give 300 for 차 and -300 for 대.
            Select Case str계정분류
                Case "차"
                    d계정잔액 = d차변금액 - d대변금액
                Case "대"
                    d계정잔액 = d대변금액 - d차변금액
                Case Else
                    d계정잔액 = d차변금액 - d대변금액
            End Select

        Catch ex As Exception
            bRet = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            ' Failures are rethrown wrapped in a new Exception. The method therefore returns True
            ' whenever it returns normally, and callers learn of a failure only through the
            ' exception.
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
        Return bRet
    End Function


	''' <summary>
	''' Sums debit and credit for one account within one voucher, identified by date, 전표번호 and 자료종류
	''' '0', then signs the balance by the account's side. Unlike get계정원장잔액, errors are shown
	''' through disErrMsg and reported as False instead of being thrown.
	''' </summary>
	Public Function get계정금액(dt거래일자 As Date, n전표번호 As Integer, str계정코드 As String, ByRef d차변금액 As Double, ByRef d대변금액 As Double, ByRef d잔액 As Double) As Boolean
		Dim odbcCmd As OdbcCommand, odbcRd As OdbcDataReader
		Dim bRet As Boolean = True
		Dim str계정분류 As String
		Dim sqlstr As String

		Try
			' The outputs are zeroed first, so a voucher with no matching row yields 0 for all
			' three values.
			d차변금액 = 0 : d대변금액 = 0 : d잔액 = 0

			DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
			odbcCmd.Parameters.Clear()

			' The inner query groups by 계정코드 under a single-code filter, so it yields at most one
			' row. The outer left join then attaches that account's side.
			sqlstr = "SELECT A.*, B.차대변구분 FROM "
			sqlstr = sqlstr & "(SELECT 계정코드, sum(차변금액) as 차변합계, sum(대변금액) as 대변합계"
			sqlstr = sqlstr & " FROM " & Me.TBLNAME_계정원장
			sqlstr = sqlstr & " WHERE 거래일자=" & DatabaseManager.DATE_QT & dt거래일자.ToShortDateString & DatabaseManager.DATE_QT
			sqlstr = sqlstr & " AND 전표번호=" & n전표번호
			sqlstr = sqlstr & " AND 자료종류='0'"
			sqlstr = sqlstr & " AND 계정코드=?"
			sqlstr = sqlstr & " AND 폐기여부='N'"
			sqlstr = sqlstr & " GROUP BY 계정코드"
			sqlstr = sqlstr & ") A"
			sqlstr = sqlstr & " LEFT JOIN " & cls계정과목.TBLNAME_계정과목 & " B ON A.계정코드=B.계정코드"
			odbcCmd.CommandText = sqlstr
			odbcCmd.Parameters.AddWithValue("?", If(str계정코드, ""))
			odbcRd = odbcCmd.ExecuteReader

			If odbcRd.HasRows Then
				odbcRd.Read()
				d차변금액 = cls공통.checknull(odbcRd("차변합계"), "D")
				d대변금액 = cls공통.checknull(odbcRd("대변합계"), "D")
				str계정분류 = cls공통.checknull(odbcRd("차대변구분"), "S")
			End If
			odbcRd.Close()

			' When no row came back, str계정분류 stays Nothing and falls to Case Else. With zero
			' totals the balance is 0 either way.
			Select Case str계정분류
				Case "차"
					d잔액 = d차변금액 - d대변금액
				Case "대"
					d잔액 = d대변금액 - d차변금액
				Case Else
					d잔액 = d차변금액 - d대변금액
			End Select

		Catch ex As Exception
			bRet = False
			DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
			Call Common.disErrMsg("", "오류가 발생되었습니다.", ex, 0)
		End Try

		DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
		Return bRet
	End Function

	''' <summary>
	''' Physically deletes every non-disposed voucher row (자료종류 '0') of one voucher, matched by date
	''' and number. Opening rows and rows already marked 'Y' are left untouched.
	''' </summary>
	Public Function delete계정원장레코드(dt거래일자 As Date, n전표번호 As Integer) As Boolean
		Dim odbcCmd As OdbcCommand, odbcRd As OdbcDataReader
		Dim sqlstr거래일자 As String
		Dim 계정일계 As New cls계정일계("")
		Dim TABLE_CLAUSE As String

		계정일계.DB명 = Me.DB명 : 계정일계.DB소유자 = Me.DB소유자
		TABLE_CLAUSE = ""
		' Builds the optional table prefix. For example, DB명 X with owner Y gives "X.Y.", X alone
		' gives "X.", and an empty DB명 gives no prefix.
		If DB명 <> "" Then
			TABLE_CLAUSE = DB명 : If DB소유자 <> "" Then TABLE_CLAUSE = TABLE_CLAUSE & "." & DB소유자
			TABLE_CLAUSE = TABLE_CLAUSE & "."
		End If

		Dim bRet As Boolean = True
		Try
			sqlstr거래일자 = DatabaseManager.DATE_QT & dt거래일자.ToShortDateString & DatabaseManager.DATE_QT

			DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

			odbcCmd.CommandText = "delete from " & TABLE_CLAUSE & "" & TBLNAME_계정원장 _
					& " where 거래일자=" & sqlstr거래일자 _
					& " and 자료종류='" & "0" & "'" _
					& " and 전표번호=" & n전표번호 _
					& " and 폐기여부='N'"
			odbcCmd.ExecuteNonQuery()

		Catch ex As Exception
			bRet = False
			DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
			Throw New Exception(ex.ToString)
		End Try

		DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
		Return bRet
	End Function

	''' <summary>
	''' Soft-deletes the opening-balance row for one customer and account by setting 폐기여부 to 'Y'
	''' instead of removing it. Every query that filters on 'N' then ignores the row. Errors are
	''' shown with scrid and returned as False.
	''' </summary>
	Public Function delete기초잔액(ByVal scrid As String, ByVal str계정코드 As String, ByVal str거래처코드 As String) As Boolean
		Dim odbcCmd As OdbcCommand, odbcRd As OdbcDataReader
		Dim bRet As Boolean = True
		Dim sqlstr As String
		Dim sqlstr거래일자 As String = DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초 & DatabaseManager.DATE_QT

		Try
			DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
			odbcCmd.Parameters.Clear()

			sqlstr = "UPDATE " & Me.TBLNAME_계정원장 _
					& " SET 폐기여부='Y'" _
					& " WHERE 거래일자=" & sqlstr거래일자 _
					& " AND 자료종류='" & "1" & "'" _
					& " AND 거래처코드=?" _
					& " AND 계정코드=?" _
					& " AND 폐기여부='N'"
			odbcCmd.CommandText = sqlstr
			' The parameters follow placeholder order: customer first, then account.
			odbcCmd.Parameters.AddWithValue("?", If(str거래처코드, ""))
			odbcCmd.Parameters.AddWithValue("?", If(str계정코드, ""))
			odbcCmd.ExecuteNonQuery()

		Catch ex As Exception
			bRet = False
			DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
			Call Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
		End Try

		DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
		Return bRet
	End Function

	''' <summary>
	''' Upserts the opening-balance row (기초 date, 자료종류 '1') for one customer and account. An
	''' existing non-disposed row is updated; otherwise a row is inserted with 전표번호 0 and a fixed 적요
	''' text.
	''' </summary>
	Public Function write기초잔액(ByVal str계정코드 As String, ByVal str거래처코드 As String _
			, ByVal d차변금액 As Double, ByVal d대변금액 As Double) As Boolean
		Dim 계정일계 As cls계정일계
		Dim bRet As Boolean = False
		Dim sqlstr As String
		Dim sqlstr거래일자 As String = DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초 & DatabaseManager.DATE_QT
		Dim b추가 As Boolean = True

		Try
			' Uses the class-level _dbCommand and _dbReader rather than local variables, so these
			' fields hold this call's command and reader until resetodbcCmd runs.
			DatabaseManager.setodbcCmd(_dbCommand, _dbReader)
			_dbCommand.Parameters.Clear()
			sqlstr = "SELECT 계정코드 FROM " & TBLNAME_계정원장 & " 원장" _
					& " WHERE 원장.거래일자=" & sqlstr거래일자 _
					& " AND 원장.자료종류='" & "1" & "'" _
					& " AND 원장.거래처코드=?" _
					& " AND 원장.계정코드=?" _
					& " AND 원장.폐기여부='N'"
			_dbCommand.CommandText = sqlstr
			_dbCommand.Parameters.AddWithValue("?", If(str거래처코드, ""))
			_dbCommand.Parameters.AddWithValue("?", If(str계정코드, ""))
			_dbReader = _dbCommand.ExecuteReader

			' Any non-disposed match selects the update path; no match selects the insert.
			b추가 = True
			If _dbReader.HasRows Then
				b추가 = False
			End If
			_dbReader.Close()

			_dbCommand.Parameters.Clear()
			If b추가 Then
				' The amounts are concatenated into the SQL as Double text rather than bound, so
				' only the customer and account codes travel as parameters.
				sqlstr = "INSERT INTO " & TBLNAME_계정원장 _
						& " (거래일자, 자료종류, 전표번호, 거래처코드, 계정코드, 적요, 차변금액, 대변금액, 폐기여부)" _
						& " VALUES (" & sqlstr거래일자 _
						& ",'" & "1" & "',0,?" _
						& ",?,'기초잔액: 계좌 기초잔액에서 집계 대입'" _
						& "," & d차변금액 & "," & d대변금액 & ",'" & "N" & "'" _
						& ")"
				_dbCommand.Parameters.AddWithValue("?", If(str거래처코드, ""))
				_dbCommand.Parameters.AddWithValue("?", If(str계정코드, ""))
			Else
				sqlstr = "UPDATE " & TBLNAME_계정원장 _
						& " SET " _
						& " 적요='" & "기초잔액: 계좌 기초잔액에서 집계 대입'" _
						& ", 차변금액=" & d차변금액 & ", 대변금액=" & d대변금액 _
						& " WHERE 거래일자=" & sqlstr거래일자 _
						& " AND 자료종류='" & "1" & "'" _
						& " AND 거래처코드=?" _
						& " AND 계정코드=?" _
						& " AND 폐기여부='N'"
				_dbCommand.Parameters.AddWithValue("?", If(str거래처코드, ""))
				_dbCommand.Parameters.AddWithValue("?", If(str계정코드, ""))
			End If
			_dbCommand.CommandText = sqlstr
			_dbCommand.ExecuteNonQuery()

			'계정일계 테이블 업데이트
			계정일계 = New cls계정일계(scrid)
			계정일계.기초잔액집계여부_초기화()

			' This point is reached only after the write and the call to 기초잔액집계여부_초기화 on a new
			' cls계정일계 built from the member scrid. Failures are rethrown, so the method either
			' returns True or throws.
			bRet = True

		Catch ex As Exception
			bRet = False
			DatabaseManager.resetodbcCmd(_dbCommand, _dbReader)
			Throw New Exception(ex.ToString)
		End Try

		DatabaseManager.resetodbcCmd(_dbCommand, _dbReader)
		Return bRet
	End Function

	''' <summary>
	''' Inserts one voucher row (자료종류 '0', 폐기여부 'N') taken from 계정원장, then writes the new row's ID
	''' back into the passed object.
	''' </summary>
	Public Function write계정원장레코드(ByRef 계정원장 As cls계정원장, Optional ByVal strMethod As String = "추가") As Boolean
		Dim odbcCmd As OdbcCommand, odbcRd As OdbcDataReader
		Dim bRet As Boolean
		Dim TABLE_CLAUSE As String = ""
		Dim sqlstr거래일자 As String
		Dim b추가 As Boolean

		If DB명 <> "" Then
			TABLE_CLAUSE = DB명 : If DB소유자 <> "" Then TABLE_CLAUSE = TABLE_CLAUSE & "." & DB소유자
			TABLE_CLAUSE = TABLE_CLAUSE & "."
		End If

		bRet = True
		Try
			' A strMethod equal to 수정 is refused with a message box and False before any database
			' work. Every other value inserts.
			If strMethod = DatabaseManager.cls작업종류.수정 Then
				MsgBox("write계정원장레코드(): '수정' 기능은 지원하지 않습니다.", MsgBoxStyle.Exclamation) : Return False
			End If

			sqlstr거래일자 = DatabaseManager.DATE_QT & 계정원장.거래일자.ToShortDateString & DatabaseManager.DATE_QT

			DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
			odbcCmd.Parameters.Clear()

			b추가 = True
			Select Case strMethod
				Case DatabaseManager.cls작업종류.추가 : b추가 = True
				Case DatabaseManager.cls작업종류.수정 : b추가 = False
				Case Else : b추가 = True
			End Select
			' Called before any of 계정원장's values are read into the command.
			Call verifyFieldValue(계정원장)

			If b추가 Then
				' The value list follows 계정원장레코드필드 column by column. 거래일자, 자료종류, 전표번호, both
				' amounts and 폐기여부 are inlined as literals; the remaining nine columns are '?'
				' placeholders.
				odbcCmd.CommandText = "insert into " & TABLE_CLAUSE & "" & TBLNAME_계정원장 _
						& " (" & 계정원장레코드필드 & ")" _
						& "  values(?," & sqlstr거래일자 _
						& ",'" & "0" & "'" _
						& "," & 계정원장.전표번호 _
						& ",?" _
						& ",?" _
						& ",?,?" _
						& ",?" _
						& "," & 계정원장.차변금액 & "," & 계정원장.대변금액 _
						& ",?" _
						& ",?" _
						& ",?" _
						& ",'N'" _
						& ")"
				' Nine parameters fill the nine placeholders in column order: 사업장코드, then 전표종류
				' through 적요, then 상대계정코드, 비고 and 고객담당자. Nothing strings are bound as ''.
				With odbcCmd.Parameters
					.AddWithValue("?", If(계정원장.사업장코드, ""))
					.AddWithValue("?", If(계정원장.전표종류, ""))
					.AddWithValue("?", If(계정원장.표시전표종류, ""))
					.AddWithValue("?", If(계정원장.거래처코드, ""))
					.AddWithValue("?", If(계정원장.계정코드, ""))
					.AddWithValue("?", If(계정원장.적요, ""))
					.AddWithValue("?", If(계정원장.상대계정코드, ""))
					.AddWithValue("?", If(계정원장.비고, ""))
					.AddWithValue("?", If(계정원장.고객담당자, ""))
				End With
			Else
				odbcCmd.CommandText = "update " & TABLE_CLAUSE & "" & TBLNAME_계정원장 _
						& " set " _
						& " 사업장코드=?" _
						& ",전표종류=?" _
						& ",거래처코드=?" _
						& ",계정코드=?" _
						& ",표시전표종류=?" _
						& ",적요=?" _
						& ",차변금액=" & 계정원장.차변금액 _
						& ",대변금액=" & 계정원장.대변금액 _
						& ",상대계정코드=?" _
						& ",비고=?" _
						& ",고객담당자=?" _
						& ",폐기여부=?" _
						& " where ID=" & 계정원장.Id
				With odbcCmd.Parameters
					.AddWithValue("?", If(계정원장.사업장코드, ""))
					.AddWithValue("?", If(계정원장.전표종류, ""))
					.AddWithValue("?", If(계정원장.거래처코드, ""))
					.AddWithValue("?", If(계정원장.계정코드, ""))
					.AddWithValue("?", If(계정원장.표시전표종류, ""))
					.AddWithValue("?", If(계정원장.적요, ""))
					.AddWithValue("?", If(계정원장.상대계정코드, ""))
					.AddWithValue("?", If(계정원장.비고, ""))
					.AddWithValue("?", If(계정원장.고객담당자, ""))
					.AddWithValue("?", If(계정원장.폐기여부, ""))
				End With
			End If
			odbcCmd.ExecuteNonQuery()
			If b추가 Then
				odbcCmd.Parameters.Clear()
				' The new ID is taken as the largest ID among rows with the same date, 자료종류 '0'
				' and 전표번호. This matches the inserted row only when no row of that voucher has a
				' larger ID.
				odbcCmd.CommandText = "select max(ID) as max_id from " & TABLE_CLAUSE & "" & TBLNAME_계정원장 _
						& " where 거래일자=" & sqlstr거래일자 _
					& " and 자료종류='" & "0" & "'" _
					& " and 전표번호=" & 계정원장.전표번호
				Try
					odbcRd = odbcCmd.ExecuteReader
				Catch ex As System.Data.Odbc.OdbcException
					' An ODBC failure here shows a message and makes the method return False
					' without throwing, even though the row has already been inserted.
					MsgBox(ex.ToString, MsgBoxStyle.Critical)
					bRet = False
				End Try
				If bRet Then
					' With no result row, 계정원장.Id keeps its previous value.
					If odbcRd.HasRows Then
						odbcRd.Read()
						계정원장.Id = CInt(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("MAX_ID")), "N"))
					End If
					odbcRd.Close()
				End If
			End If

		Catch ex As Exception
			bRet = False
			DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
			Throw New Exception(ex.ToString)
		End Try

		DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
		Return bRet
	End Function

	''' <summary>
	''' Rebuilds the opening totals in 계정일계 from the ledger's non-disposed 자료종류 '1' rows at the 기초
	''' date, all in one transaction. ODBC errors trigger a retry of the whole transaction.
	''' </summary>
	Public Function 기초잔액집계(ByVal scrid As String) As Boolean
		Dim odbcCmd As OdbcCommand, odbcRd As OdbcDataReader
		Dim bRet As Boolean
		Dim 계정일계 As cls계정일계
		Dim sqlstr As String
		Dim bAutoInc_trans As Boolean
		Dim n_try As Integer
		Dim sqlstr거래일자 As String = DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초 & DatabaseManager.DATE_QT
		Dim odbcEx As OdbcException

		bRet = True
		bAutoInc_trans = False
		Do
			Try
				DatabaseManager.beginTrans()
				bAutoInc_trans = True

				DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
				' The old opening totals are deleted first so the insert below does not duplicate
				' them.
				sqlstr = "DELETE FROM " & cls계정일계.TBLNAME_계정일계 _
						& " WHERE 거래일자=" & sqlstr거래일자 _
						& " AND 자료종류='" & "1" & "'"
				odbcCmd.CommandText = sqlstr
				odbcCmd.ExecuteNonQuery()

				' Writes one row per account. The balance is debit minus credit only for '차'
				' accounts; every other side, including a NULL side from an unmatched account,
				' gives credit minus debit. For example, debit 500 and credit 200 on an unmatched
				' code give -300, whereas the VB methods above would give 300.
				sqlstr = "INSERT INTO " & cls계정일계.TBLNAME_계정일계 _
						& " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)" _
						& " SELECT 원장.계정코드, 원장.거래일자, 원장.자료종류" _
						& "   , SUM(원장.차변금액), SUM(원장.대변금액), SUM(CASE WHEN 계정.차대변구분='차' THEN 원장.차변금액-원장.대변금액" _
						& "   ELSE 원장.대변금액 - 원장.차변금액 END), 'N', 'N'" _
						& " FROM " & TBLNAME_계정원장 & " 원장" _
						& " LEFT JOIN " & cls계정과목.TBLNAME_계정과목 & " 계정 ON 원장.계정코드=계정.계정코드" _
						& " WHERE 원장.거래일자=" & sqlstr거래일자 _
						& " AND 원장.자료종류='" & "1" & "'" _
						& " AND 원장.폐기여부='N'" _
						& " GROUP BY 원장.계정코드, 원장.거래일자, 원장.자료종류"
				odbcCmd.CommandText = sqlstr
				odbcCmd.ExecuteNonQuery()

				'계정일계 테이블 업데이트
				계정일계 = New cls계정일계(scrid)
				계정일계.기초잔액집계여부_설정()

				If bAutoInc_trans Then
					' The result of the commit becomes the method's return value.
					bRet = DatabaseManager.commitTrans()
					bAutoInc_trans = False
				End If

				Exit Do
			Catch ex As System.Data.Odbc.OdbcException
				odbcEx = ex
				DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
				bRet = False
				If bAutoInc_trans Then DatabaseManager.rollbackTrans()
				bAutoInc_trans = False
				' n_try starts at 0. The fourth consecutive ODBC failure brings it to 4 and
				' throws, so there are at most four attempts in total.
				n_try += 1
				If n_try > 3 Then
					Throw New Exception(odbcEx.ToString)
				End If
				' If checkDB도소매관리 returns False, the loop stops and the method returns False.
				' Otherwise bRet is reset and the transaction runs again.
				If DatabaseManager.checkDB도소매관리(scrid) = False Then
					Exit Do
				Else
					bRet = True
				End If
			Catch ex As Exception
				bRet = False
				DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
				' Any non-ODBC error rolls back an open transaction and is rethrown without a
				' retry.
				If bAutoInc_trans Then DatabaseManager.rollbackTrans()
				bAutoInc_trans = False
				Throw New Exception(ex.ToString)
			End Try
		Loop

		DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
		If bAutoInc_trans And Not bRet Then
			DatabaseManager.rollbackTrans()
		End If
		Return bRet
	End Function

	' 날짜 구간에 따른 매출원가 재계산
	Public Function 매출원가재계산(ByVal scrid As String, ByVal dt시작일자 As Date, ByVal dt종료일자 As Date _
			, Optional ByVal bUseTransaction As Boolean = True, Optional ByVal bShowProgress As Boolean = True) As Boolean
		' Passes every argument through unchanged: to 매출원가재계산_이동평균법 when Common.g_작업환경.b이동평균단가 is
		' set, and otherwise to 매출원가재계산_최종단가.
		If Common.g_작업환경.b이동평균단가 Then
			Return 매출원가재계산_이동평균법(scrid, dt시작일자, dt종료일자, bUseTransaction, bShowProgress)
		Else
			Return 매출원가재계산_최종단가(scrid, dt시작일자, dt종료일자, bUseTransaction, bShowProgress)
		End If
    End Function
End Class
