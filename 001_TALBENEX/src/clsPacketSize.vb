Option Strict Off
Option Explicit On 
Public Class clsPacketSize 'TCP/IP 통신에서 패킷의 크기를 정의할 클래스 모듈

	''' <summary>
	''' Sets the size of the data block in clsRSGETFILE, so changing it shifts the offsets after
	''' that block.
	''' </summary>
	Public Const DATA_LEN As Integer = (1024 * 1024) '1048576
	
End Class
