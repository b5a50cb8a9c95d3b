' Lays out a 429-character record under message number 115. It starts with the 113-position header
' used by the 32-wide COMPANY layouts, then AnoBlock, then three 20-character date strings. The
' constructor space-fills all nine fields to their widths.
Option Strict Off
Option Explicit On 
Public Class clsRSNETUSEEDATE '인증서 실사용 기간 응답.
	Public Const MessageId As Integer = 115
	Public Const PNAME_OFFSET As Integer = 0
	Public Const PNAME_LEN As Integer = 32
	Public Const VERSION_OFFSET As Integer = 32
	Public Const VERSION_LEN As Integer = 32
	Public Const BIZNO_OFFSET As Integer = 64
	Public Const BIZNO_LEN As Integer = 16
	Public Const COMPANY_OFFSET As Integer = 80
	Public Const COMPANY_LEN As Integer = 32
	Public Const KIND_OFFSET As Integer = 112
	Public Const KIND_LEN As Integer = 1
	Public Const ANO_OFFSET As Integer = 113
	Public Const ANO_LEN As Integer = 256
	''' <summary>
	''' The date fields start where AnoBlock ends (113 + 256 = 369) and advance in 20-character
	''' steps: 369, 389, 409, ending at TOT_LEN 429.
	''' </summary>
	Public Const STR_OFFSET As Integer = 369
	Public Const STR_LEN As Integer = 20
	Public Const CUR_OFFSET As Integer = 389
	Public Const CUR_LEN As Integer = 20
	Public Const END_OFFSET As Integer = 409
	Public Const END_LEN As Integer = 20
	Public Const TOT_LEN As Integer = 429
	
	Public PNAME As String
	Public VERSION As String
	Public BIZNO As String
	Public COMPANY As String
	Public KIND As String
	Public AnoBlock As String
	''' <summary>
	''' STR_DATE, CUR_DATE and END_DATE fill the STR, CUR and END slots in that order.
	''' </summary>
	Public STR_DATE As String
	Public CUR_DATE As String
	Public END_DATE As String
	
	Public Sub New()
		MyBase.New()
		
		PNAME = New String(Chr(32), 32) 'ISO-8859-1 : 32 byte
		VERSION = New String(Chr(32), 32)
		BIZNO = New String(Chr(32), BIZNO_LEN)
		COMPANY = New String(Chr(32), 32)
		KIND = New String(Chr(32), 1)
		AnoBlock = New String(Chr(32), ANO_LEN)
		STR_DATE = New String(Chr(32), 20)
		CUR_DATE = New String(Chr(32), 20)
		END_DATE = New String(Chr(32), 20)
		
	End Sub
	
End Class
