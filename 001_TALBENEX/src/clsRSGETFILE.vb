' Lays out message number 98 as a 192-position name, version and file-name header, then a result
' byte, a data chunk, a sent-byte count and a checksum.
Option Strict Off
Option Explicit On 
Public Class clsRSGETFILE '서버로부터 수신한 파일 저장
	Public Const MessageId As Integer = 98
	Public Const PNAME_OFFSET As Integer = 0
	Public Const PNAME_LEN As Integer = 32
	Public Const VERSION_OFFSET As Integer = 32
	Public Const VERSION_LEN As Integer = 32
	Public Const FNAME_OFFSET As Integer = 64
	Public Const FNAME_LEN As Integer = 128
	''' <summary>
	''' TOT_LEN covers only the header, 64 + 128 = 192. TOT_LEN2 is the full record: 192 + 1 +
	''' 1048576 + 4 + 4 = 1048777.
	''' </summary>
	Public Const TOT_LEN As Integer = clsRSGETFILE.FNAME_OFFSET + clsRSGETFILE.FNAME_LEN
	Public Const RESULT_OFFSET As Integer = clsRSGETFILE.TOT_LEN
	Public Const RESULT_LEN As Integer = 1
	Public Const DATA_OFFSET As Integer = clsRSGETFILE.RESULT_OFFSET + clsRSGETFILE.RESULT_LEN
	Public Const DATA_LEN As Integer = clsPacketSize.DATA_LEN
	Public Const SENTBYTES_OFFSET As Integer = clsRSGETFILE.DATA_OFFSET + clsPacketSize.DATA_LEN
	Public Const SENTBYTES_LEN As Integer = 4
	Public Const CHECKSUM_OFFSET As Integer = clsRSGETFILE.SENTBYTES_OFFSET + clsRSGETFILE.SENTBYTES_LEN
	Public Const CHECKSUM_LEN As Integer = 4
	Public Const TOT_LEN2 As Integer = clsRSGETFILE.CHECKSUM_OFFSET + clsRSGETFILE.CHECKSUM_LEN
	
	Public PNAME As String
	Public VERSION As String
	Public FNAME As String
	Public RESULT As Byte
	Public DATA() As Byte
	Public SENTBYTES As Integer
	Public CHECKSUM As Integer
	
  Public Sub New()
    MyBase.New()
    PNAME = New String(Chr(32), 32) 'ISO-8859-1 : 32 byte
    VERSION = New String(Chr(32), 32)
    FNAME = New String(Chr(32), FNAME_LEN)
    ' ReDim takes an upper bound, so DATA gets DATA_LEN + 1 elements, indices 0 to 1048576.
    ' RESULT, SENTBYTES and CHECKSUM keep their zero defaults.
    ReDim DATA(clsPacketSize.DATA_LEN)
  End Sub
End Class
