' Copies current-period card transactions of 자료종류 '1' into 자료종류 '0' rows of the same card table,
' inside one transaction. Each source row is matched by its full key: if no target exists it is
' inserted, if exactly one exists it is updated unless already settled, and more than one aborts
' the whole copy. The shared key-parameter helper must be called in the same order as the '?'
' placeholders, because ODBC binds them by position. ODBC errors roll back and retry the whole
' copy; any other failure rolls back and reports.
Option Strict Off
Option Explicit On
Partial Public Class cls카드내역
	
	
	''' <summary>
	''' Adds the six key values as positional parameters in the fixed order 자료종류, 전표종류, 거래처코드, 카드구분,
	''' 카드번호, 카드거래종류, so every caller's SQL must list those placeholders in exactly this sequence.
	''' </summary>
	Private Shared Sub add카드내역키파라미터(ByVal cmd As Odbc.OdbcCommand, ByVal dr As DataRow)
		cmd.Parameters.AddWithValue("?", cls공통.checknull(dr.Item("자료종류"), "S"))
		cmd.Parameters.AddWithValue("?", cls공통.checknull(dr.Item("전표종류"), "S"))
		cmd.Parameters.AddWithValue("?", cls공통.checknull(dr.Item("거래처코드"), "S"))
		cmd.Parameters.AddWithValue("?", cls공통.checknull(dr.Item("카드구분"), "S"))
		cmd.Parameters.AddWithValue("?", cls공통.checknull(dr.Item("카드번호"), "S"))
		cmd.Parameters.AddWithValue("?", cls공통.checknull(dr.Item("카드거래종류"), "S"))
	End Sub
	
	''' <summary>
	''' Returns True only when every source row was inserted or updated and the transaction
	''' committed.
	''' </summary>
	Function copy기초카드거래내역to카드거래내역(ByVal scrid As String) As Boolean
		
		Dim da As New Odbc.OdbcDataAdapter
		Dim ds As DataSet
		Dim dr1, dr2 As DataRow
		Dim strSql, strMsg As String
		Dim sucess As Boolean = True
		Dim retry As Integer = 0
		' Tracks whether a transaction is open, so the error handlers and Proc_exit roll back only
		' an open transaction, and at most once.
		Dim started As Boolean = False
		
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim reader As Odbc.OdbcDataReader = Nothing
		
		ds = New DataSet
		
		' The range runs from the prior December base date through the current base date, with
		' both bounds inclusive in the WHERE clause.
		Dim strFrom As String = Common.g_작업환경.str날짜구분문자 & DatabaseManager.cls기준일자종류.전기12월 & DatabaseManager.DATE_QT
		Dim strTo As String = Common.g_작업환경.str날짜구분문자 & DatabaseManager.cls기준일자종류.현재 & DatabaseManager.DATE_QT
		
' On an ODBC error the handler jumps back here and redoes the whole copy in a new transaction.
Retry:
		Try
			DatabaseManager.beginTrans()
			started = True
			
			Call DatabaseManager.setodbcCmd(cmd, reader)
			
            ' The SELECT returns '0' as 자료종류, so the key built from each source row addresses the
            ' target row, not the source row.
            strSql = " SELECT 거래일자, '0' AS 자료종류,전표번호,전표종류,거래처코드" & _
                     "     ,카드구분,카드번호,카드거래종류,적요,거래금액,카드수수료율,비고 FROM " & TBLNAME_카드내역 & _
                     " WHERE 거래일자 >= " & strFrom & " AND 거래일자 <=" & strTo & _
                     " AND 자료종류='" & "1" & "'" & _
                     " AND 카드거래종류='" & cls카드거래종류.거래 & "'" & _
                     " AND 폐기여부='N'"

			cmd.CommandText = strSql
			da.SelectCommand = cmd
			
			' Clearing the DataSet on each attempt keeps rows from a failed attempt out of the
			' retry.
			ds.Clear()
			cmd.Parameters.Clear()
			da.Fill(ds, "1")

			
			Dim cnt As Integer = ds.Tables("1").Rows.Count
			Dim iR As Integer
			For iR = 0 To cnt - 1
				
				dr1 = ds.Tables("1").Rows(iR)
				
                ' Looks up the target row with the same key, so the row count below decides
                ' between insert, update and duplicate.
                strSql = "SELECT 거래금액, 입출금여부 FROM " & TBLNAME_카드내역 & _
                         " WHERE 거래일자=" & DatabaseManager.DATE_QT & cls공통.checknull(dr1.Item("거래일자"), "S") & DatabaseManager.DATE_QT & _
                         " AND 자료종류=?" & _
                         " AND 전표번호=" & cls공통.checknull(dr1.Item("전표번호"), "N") & _
                         " AND 전표종류=?" & _
                         " AND 거래처코드=?" & _
                         " AND 카드구분=?" & _
                         " AND 카드번호=?" & _
                         " AND 카드거래종류=?"

				' Table "2" is reused for every source row, so it is emptied first; otherwise Fill
				' would add to the previous row's matches and inflate the count.
				If Not ds.Tables("2") Is Nothing Then
					ds.Tables("2").Clear()
				End If
				cmd.CommandText = strSql
				cmd.Parameters.Clear()
				add카드내역키파라미터(cmd, dr1)
				da.SelectCommand = cmd
				da.Fill(ds, "2")
				
				Select Case ds.Tables("2").Rows.Count
					
					' No target yet: create it with 입출금액 and 카드수수료 set to 0.
					Case 0
						
                        ' The placeholders run six key values, then 적요, then 비고, which matches the
                        ' helper call followed by the two AddWithValue calls.
                        strSql = "INSERT INTO " & TBLNAME_카드내역 & _
                                 " (거래일자, 자료종류,전표번호,전표종류,거래처코드,카드구분" & _
                                 " ,카드번호,카드거래종류,적요,거래금액,카드수수료율, 입출금액, 카드수수료, 비고)" & _
                                 " VALUES(" & Common.g_작업환경.str날짜구분문자 & cls공통.checknull(dr1.Item("거래일자"), "S") & DatabaseManager.DATE_QT & _
                                 ",?" & _
                                 "," & cls공통.checknull(dr1.Item("전표번호"), "N") & _
                                 ",?" & _
                                 ",?" & _
                                 ",?" & _
                                 ",?" & _
                                 ",?" & _
                                 ",?" & _
                                 "," & cls공통.checknull(dr1.Item("거래금액"), "D") & _
                                 "," & cls공통.checknull(dr1.Item("카드수수료율"), "D") & _
                                 ", 0, 0" & _
                                 ",?" & _
                                 ")"
						
						cmd.CommandText = strSql
						cmd.Parameters.Clear()
						add카드내역키파라미터(cmd, dr1)
						cmd.Parameters.AddWithValue("?", cls공통.checknull(dr1.Item("적요"), "S"))
						cmd.Parameters.AddWithValue("?", cls공통.checknull(dr1.Item("비고"), "S"))
						cmd.ExecuteNonQuery()
						
					Case 1
						
						dr2 = ds.Tables("2").Rows(0)
						
						' A target marked 입출금여부 = 'Y' is left untouched; any other value,
						' including null, gets refreshed from the source.
						If cls공통.checknull(dr2.Item("입출금여부"), "S") <> "Y" Then
                            strSql = "UPDATE " & TBLNAME_카드내역 & _
                                     " SET 적요=?" & _
                                     ", 거래금액=" & cls공통.checknull(dr1.Item("거래금액"), "D") & _
                                     ", 카드수수료율=" & cls공통.checknull(dr1.Item("카드수수료율"), "D") & _
                                     ", 비고=?" & _
                                     " WHERE 거래일자=" & DatabaseManager.DATE_QT & cls공통.checknull(dr1.Item("거래일자"), "S") & DatabaseManager.DATE_QT & _
                                     " AND 자료종류=?" & _
                                     " AND 전표번호=" & cls공통.checknull(dr1.Item("전표번호"), "N") & _
                                     " AND 전표종류=?" & _
                                     " AND 거래처코드=?" & _
                                     " AND 카드구분=?" & _
                                     " AND 카드번호=?" & _
                                     " AND 카드거래종류=?"
							
							cmd.CommandText = strSql
							cmd.Parameters.Clear()
							' Here 적요 and 비고 precede the key placeholders in the SQL, so they are
							' bound before the helper adds the key.
							cmd.Parameters.AddWithValue("?", cls공통.checknull(dr1.Item("적요"), "S"))
							cmd.Parameters.AddWithValue("?", cls공통.checknull(dr1.Item("비고"), "S"))
							add카드내역키파라미터(cmd, dr1)
							cmd.ExecuteNonQuery()
						End If
						
					' Two or more targets share one key. The user is told, the event is logged,
					' and the copy stops.
					Case Else
						
                        strMsg = "중복된 자료가 있습니다." & vbCrLf & _
                                 "거래일자=[" & DatabaseManager.DATE_QT & cls공통.checknull(dr1.Item("거래일자"), "S") & DatabaseManager.DATE_QT & "]" & _
                                 ", 자료종류='" & cls공통.checknull(dr1.Item("자료종류"), "S") & "'" & _
                                 ", 전표번호=" & cls공통.checknull(dr1.Item("전표번호"), "N") & _
                                 ", 전표종류='" & cls공통.checknull(dr1.Item("전표종류"), "S") & "'" & _
                                 ", 거래처코드='" & cls공통.checknull(dr1.Item("거래처코드"), "S") & "'" & _
                                 ", 카드구분='" & cls공통.checknull(dr1.Item("카드구분"), "S") & "'" & _
                                 ", 카드번호='" & cls공통.checknull(dr1.Item("카드번호"), "S") & "'" & _
                                 ", 카드거래종류='" & cls공통.checknull(dr1.Item("카드거래종류"), "S") & "'"
						
						MsgBox(strMsg, MsgBoxStyle.Critical)
						Call cls작업이벤트.write레코드(scrid, Common.g_작업환경.작업자아이디, strMsg, "데이터 검사", "1", "", 0)
						
						' With started still True and sucess False, Proc_exit rolls back every row
						' written so far.
						sucess = False
						GoTo Proc_exit
						
				End Select
				
			Next iR
			
			DatabaseManager.commitTrans()
			
		Catch OdbcExcept As Odbc.OdbcException
			sucess = False
			
			Call DatabaseManager.resetodbcCmd(cmd, reader)
			
			' After the rollback, started is cleared so Proc_exit does not roll back a second
			' time.
			If started Then DatabaseManager.rollbackTrans()
			started = False
			
			' Failures 1 to 3 retry; the fourth gives up. At most four attempts are made in total.
			retry = retry + 1
			If retry > 3 Then
				Call Common.disErrMsg(scrid, "네트워크 또는 DB관련 오류가 발생되었습니다.", OdbcExcept, 0)
				GoTo Proc_exit
			End If
			
			' The copy is retried only if this database check passes. sucess is reset so that a
			' later successful pass returns True.
			If Not DatabaseManager.checkDB도소매관리(scrid) Then
                GoTo Proc_exit
			Else
				sucess = True
			End If
			
			GoTo Retry
			
		Catch excpt As Exception
			sucess = False
			
			' Non-ODBC errors are not retried. After the error message, control falls through to
			' Proc_exit with sucess False.
			Call DatabaseManager.resetodbcCmd(cmd, reader)
			
			If started Then DatabaseManager.rollbackTrans()
			started = False
			
			Call Common.disErrMsg(scrid, "오류가 발생되었습니다.", excpt, 0)
			
		End Try
		
Proc_exit: 
		
		Call DatabaseManager.resetodbcCmd(cmd, reader)
		' After a commit sucess is True, so this rollback fires only for the duplicate-key exit.
		If (started = True) And (sucess = False) Then DatabaseManager.rollbackTrans()
		copy기초카드거래내역to카드거래내역 = sucess

	End Function
	
End Class
