' Describes a fixed-width 401-character record with message number 112. Each field has an offset
' and a length, and the constructor fills every string field with spaces to its width.
Option Strict Off
Option Explicit On 
Public Class CheckAnoRequest '인증 시도
	Public Const MessageId As Integer = 112
	Public Const PNAME_OFFSET As Integer = 0
	Public Const PNAME_LEN As Integer = 32
	Public Const VERSION_OFFSET As Integer = 32
	Public Const VERSION_LEN As Integer = 32
	Public Const BIZNO_OFFSET As Integer = 64
	Public Const BIZNO_LEN As Integer = 16
	Public Const COMPANY_OFFSET As Integer = 80
	Public Const COMPANY_LEN As Integer = 64
	Public Const KIND_OFFSET As Integer = 144
	Public Const KIND_LEN As Integer = 1
	Public Const ANO_OFFSET As Integer = 145
	Public Const ANO_LEN As Integer = 256
	''' <summary>
	''' TOT_LEN is where the last field ends: ANO_OFFSET 145 plus ANO_LEN 256. The six fields
	''' therefore tile positions 0 to 400 with no gaps.
	''' </summary>
	Public Const TOT_LEN As Integer = 401
	
	Public PNAME As String
	Public VERSION As String
	Public BIZNO As String
	Public COMPANY As String
	Public KIND As String
	Public AnoBlock As String
	
	Public Sub New()
		MyBase.New()
		PNAME = New String(Chr(32), 32) 'ISO-8859-1 : 32 byte
		VERSION = New String(Chr(32), 32)
		BIZNO = New String(Chr(32), BIZNO_LEN)
		COMPANY = New String(Chr(32), 64)
		KIND = New String(Chr(32), 1)
		AnoBlock = New String(Chr(32), ANO_LEN)
		
	End Sub
	
End Class
