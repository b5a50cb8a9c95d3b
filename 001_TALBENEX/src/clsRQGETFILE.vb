' Lays out a 193-position record under message number 96: three space-filled text fields followed
' by one subcommand byte.
Option Strict Off
Option Explicit On
Public Class clsRQGETFILE '서버로부터 파일 수신
	'서버로부터 해당 파일을 다운받아 처리한다
	Public Const MessageId As Integer = 96
	Public Const PNAME_OFFSET As Integer = 0
	Public Const PNAME_LEN As Integer = 32
	Public Const VERSION_OFFSET As Integer = 32
	Public Const VERSION_LEN As Integer = 32
	Public Const FNAME_OFFSET As Integer = 64
	Public Const FNAME_LEN As Integer = 128
	Public Const SUBCMD_OFFSET As Integer = 192
	Public Const SUBCMD_LEN As Integer = 1
	''' <summary>
	''' The subcommand byte sits at 64 + 128 = 192, so the record ends at 193.
	''' </summary>
	Public Const TOT_LEN As Integer = 193

	Public PNAME As String
	Public VERSION As String
	Public FNAME As String
	''' <summary>
	''' The constructor never sets this, so it stays 0 until assigned.
	''' </summary>
	Public SubCommand As Byte

	Public Sub New()
		MyBase.New()
		PNAME = New String(Chr(32), 32) 'ISO-8859-1 : 32 byte
		VERSION = New String(Chr(32), 32) 'ISO-8859-1 : 32 byte
		FNAME = New String(Chr(32), FNAME_LEN)
	End Sub

End Class
