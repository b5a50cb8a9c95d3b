' Byte-buffer helpers plus a shared work-environment global: they copy slices between arrays, pack
' a string into bytes, and format buffers and byte counts as text. The copy routines check each
' index against both arrays and stop early instead of throwing.
Imports System.Runtime.InteropServices
Module defProtocol
	
	Public Const CMD_LEN As Integer = 1 '커맨드의 길이
	
	Public g_작업환경 As cls작업환경 = New cls작업환경
	''' <summary>
	''' Always returns an array of from_length bytes, and positions past the end of from_buff stay
	''' zero; e.g. a 5-byte source with offset 3 and length 4 gives two copied bytes followed by two
	''' zeros.
	''' </summary>
	Public Function g_copyArray(ByRef from_buff() As Byte, ByVal from_offset As Integer, ByVal from_length As Integer) As Byte()
		Dim ret_buff(from_length - 1) As Byte
		
		Dim j As Integer = 0
		For i As Integer = from_offset To from_offset + from_length - 1
			If i >= from_buff.Length OrElse j >= ret_buff.Length Then
				Exit For
			End If
			ret_buff(j) = from_buff(i)
			j += 1
		Next
		
		g_copyArray = ret_buff
	End Function
	''' <summary>
	''' Returns False if either array ran out before from_length bytes were copied; bytes already
	''' written stay in to_buff.
	''' </summary>
	Public Function g_copyToArray(ByRef from_buff() As Byte, ByVal from_offset As Integer, ByVal from_length As Integer, ByRef to_buff() As Byte, Optional ByVal to_offset As Integer = 0) As Boolean
		g_copyToArray = True
		Dim j As Integer = to_offset
		For i As Integer = from_offset To from_offset + from_length - 1
			If i >= from_buff.Length Then
				g_copyToArray = False
				Exit For
			End If
			If j >= to_buff.Length Then
				g_copyToArray = False
				Exit For
			End If
			to_buff(j) = from_buff(i)
			j += 1
		Next
	End Function
	
	Public Function g_copyToArray(ByVal from_string As String, ByRef to_buff() As Byte, Optional ByVal to_offset As Integer = 0) As Boolean
		g_copyToArray = True
		Dim nAscValue As Integer
		
		Dim nMaxOffset As Integer = to_buff.Length
		Dim nStrLength As Integer = from_string.Length
		Dim j As Integer = to_offset
		For i As Integer = 0 To nStrLength - 1
			If j >= nMaxOffset Then
				g_copyToArray = False
				Exit For
			End If
			nAscValue = Asc(from_string.Chars(i))
			' A code whose absolute value exceeds 255 takes two bytes, high byte first, e.g.
			' &HB0A1 writes &HB0 then &HA1; False means to_buff filled before the string ended.
			If Math.Abs(nAscValue) > 255 Then
				to_buff(j) = (nAscValue And 65535) >> 8 '상위 8비트
				j = j + 1
				If j >= nMaxOffset Then
					g_copyToArray = False
					Exit For
				End If
				to_buff(j) = nAscValue And 255 '하위 8비트
			Else
				to_buff(j) = nAscValue And 255 '하위 8비트
			End If
			j = j + 1
		Next
	End Function
	
	Public Function g_toHexString(ByRef buff() As Byte) As String
		g_toHexString = ""
		' Hex does not pad, so byte 10 yields "A ", and every entry, including the last, is
		' followed by a space.
		For i As Integer = 0 To UBound(buff)
			g_toHexString = g_toHexString & Hex(buff(i)) & " "
		Next
	End Function
	'''''''바이트 수에 따라 적절한 단위를 리턴
	Public Function g_toBytesString(ByVal nTotalBytes As Long) As String
		g_toBytesString = ""
		' e.g. 1536 divides to 1.5 and formats as "1.5KB"; exactly 1024 already reports in KB.
		If nTotalBytes < 1024 Then
			g_toBytesString = nTotalBytes & "Bytes"
		ElseIf nTotalBytes < 1024 * 1024 Then 
			g_toBytesString = Format(nTotalBytes / 1024, "#0.0") & "KB"
		Else
			g_toBytesString = Format(nTotalBytes / (1024 * 1024), "#0.0") & "MB"
		End If
		
	End Function
	
End Module
