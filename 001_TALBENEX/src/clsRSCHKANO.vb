' Lays out a 625-character record under message number 113, with the same fields and positions as
' the 129 layout, ending in a 256-character RESULT.
Option Strict Off
Option Explicit On 
Public Class clsRSCHKANO '인증 완료
	Public Const MessageId As Integer = 113
	Public Const PNAME_OFFSET As Integer = 0
	Public Const PNAME_LEN As Integer = 32
	Public Const VERSION_OFFSET As Integer = 32
	Public Const VERSION_LEN As Integer = 32
	Public Const BIZNO_OFFSET As Integer = 64
	Public Const BIZNO_LEN As Integer = 16
	Public Const COMPANY_OFFSET As Integer = 80
	''' <summary>
	''' This 32-character COMPANY is half the 64 of the 112 layout. It shifts KIND to 112 and
	''' AnoBlock to 113, so offsets from the 112 layout cannot be reused here.
	''' </summary>
	Public Const COMPANY_LEN As Integer = 32
	Public Const KIND_OFFSET As Integer = 112
	Public Const KIND_LEN As Integer = 1
	Public Const ANO_OFFSET As Integer = 113
	Public Const ANO_LEN As Integer = 256
	Public Const RESULT_OFFSET As Integer = 369
	Public Const RESULT_LEN As Integer = 256
	Public Const TOT_LEN As Integer = 625
	
	Public PNAME As String
	Public VERSION As String
	Public BIZNO As String
	Public COMPANY As String
	Public KIND As String
	Public AnoBlock As String
	Public RESULT As String
	
	Public Sub New()
		MyBase.New()
		
		PNAME = New String(Chr(32), 32) 'ISO-8859-1 : 32 byte
		VERSION = New String(Chr(32), 32)
		BIZNO = New String(Chr(32), BIZNO_LEN)
		COMPANY = New String(Chr(32), 32)
		KIND = New String(Chr(32), 1)
		AnoBlock = New String(Chr(32), 256)
		RESULT = New String(Chr(32), 256)
		
	End Sub
	
End Class
