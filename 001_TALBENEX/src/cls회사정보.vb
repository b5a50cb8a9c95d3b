' Keeps a company's details in public fields and lazily connects to the base database through a
' shared OleDb connection. checkDB기본자료 opens the connection when there is none or it is closed or
' broken, and get회사정보 calls it first before preparing a command through DatabaseManager.
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.ComponentModel.Design
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Public Class cls회사정보
	Public Const TBLNAME_회사정보 As String = "회사정보"
	Public scrid As String
	Public 사업자번호 As String
	Public 상호 As String
	Public 대표자 As String
	Public 우편번호 As String
	Public 주소 As String
	Public 전화 As String
	Public 긴급전화 As String
	Public 팩스 As String
	Public 업태 As String
	Public 업종 As String
	Public 주요품목 As String
	Public 홈페이지 As String
	Public 전자우편 As String
	Public 비고 As String
	Public 담당부서명 As String
	Public 담당자명 As String
	Public 담당자전화번호 As String
	Public 담당자이메일 As String

	Public oleConn As OleDbConnection
	Public oleTrans As OleDbTransaction

	Public Function checkDB기본자료() As Boolean
		Dim IsDisconnect As Boolean = False

		'기본으로는 connect된 것으로 출발
		checkDB기본자료 = True

		Try
			'이전에 연결이 없었다면,
			If oleConn Is Nothing Then
				IsDisconnect = True
			ElseIf Not oleConn Is Nothing Then
				' Only Closed and Broken cause a reconnect; any other state keeps the current
				' connection.
				Select Case oleConn.State
					Case ConnectionState.Closed, ConnectionState.Broken
						IsDisconnect = True
				End Select
			End If

			'연결이 없다면, 연결!!
			If IsDisconnect Then
				' The open result becomes the return value, so a failed open returns False.
				checkDB기본자료 = DatabaseManager.openDB기본자료(oleConn)
				If Not checkDB기본자료 Then
					Exit Try
				End If
			End If

		Catch excp As Exception
			' Errors are shown to the user and reported as False rather than rethrown.
			checkDB기본자료 = False
			MsgBox(excp.ToString, MsgBoxStyle.Critical)
		End Try

	End Function


	Public Function get회사정보() As Boolean
		Dim rs1 As OleDbDataReader = Nothing
		Dim cmd As OleDbCommand = Nothing

		'반환값을 성공으로 출발
		get회사정보 = True

		Try
			'기존 connect상태가 아니면, 접속!!
			If Not checkDB기본자료() Then
				' Returning here skips the reset below while cmd and rs1 are still Nothing.
				Return False
			End If

			DatabaseManager.setOleCmd(oleConn, oleTrans, cmd, rs1)

			Dim strSQL As String = "SELECT * FROM 회사정보"

		Catch ex As Exception
			get회사정보 = False
			MsgBox(ex.ToString, MsgBoxStyle.Critical)
		End Try

		' This runs after success or a caught exception, so the command and reader are reset in
		' both cases.
		DatabaseManager.resetOleCmd(cmd, rs1)
	End Function
End Class
