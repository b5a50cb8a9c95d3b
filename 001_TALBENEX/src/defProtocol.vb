' Helpers for byte buffers that copy slices between arrays, write a string's character codes into
' a byte buffer, and format bytes as hex text or as a size in Bytes, KB or MB. Copies stop at the
' first index past either array's end instead of throwing. The copy-into overloads report that
' with False, and g_copyArray returns a zero-filled tail.
Option Strict Off
Option Explicit On

Module defProtocol

    Public Const CMD_LEN As Integer = 1

    Public Function g_copyArray(ByRef from_buff() As Byte, ByVal from_offset As Integer, ByVal from_length As Integer) As Byte()
        Dim i, idx As Integer
        Dim ret_buff() As Byte

        ' A from_length of 0 gives an empty array. Slots the source cannot fill stay zero.
        ReDim ret_buff(from_length - 1)
        idx = 0
        For i = from_offset To (from_offset + from_length - 1)
            If (i >= from_buff.Length) OrElse (idx >= ret_buff.Length) Then Exit For
            ret_buff(idx) = from_buff(i)
            idx = idx + 1
        Next i

        g_copyArray = ret_buff

    End Function

    Public Function g_copyToArray(ByRef from_buff() As Byte, ByVal from_offset As Integer, ByVal from_length As Integer, ByRef to_buff() As Byte, Optional ByVal to_offset As Integer = 0) As Boolean
        Dim ret As Boolean = True
        Dim i, j As Integer

        j = to_offset
        For i = from_offset To (from_offset + from_length) - 1
            If i >= from_buff.Length Then
                ret = False
                Exit For
            End If
            ' On False, bytes copied before the stop remain in to_buff.
            If j >= to_buff.Length Then
                ret = False
                Exit For
            End If

            to_buff(j) = from_buff(i)
            j = j + 1
        Next i

        Return ret

    End Function

    Public Function g_copyToArray(ByVal from_string As String, ByRef to_buff() As Byte, Optional ByVal to_offset As Integer = 0) As Boolean

        Dim ret As Boolean = True
        Dim i, j, k As Integer
        Dim len As Integer
        Dim to_offset_len As Integer

        len = from_string.Length
        to_offset_len = to_buff.Length

        k = to_offset
        For i = 0 To (len - 1)

            If k >= to_offset_len Then
                ret = False
                Exit For
            End If

            ' Asc can give codes above one byte. Such codes take two buffer slots.
            j = Asc(from_string.Chars(i))

            ' Masking with &HFFFF means a negative code yields the same two bytes. For example,
            ' &H8140 writes &H81 and then &H40, high byte first.
            If Math.Abs(j) > 255 Then

                to_buff(k) = (j And &HFFFF) >> 8
                k = k + 1

                ' The high byte may already be written when the low byte no longer fits.
                If k >= to_offset_len Then
                    ret = False
                    Exit For
                End If

                to_buff(k) = (j And &HFFS)

            Else
                to_buff(k) = (j And &HFFS)
            End If

            k = k + 1

        Next i

        Return ret

    End Function

    Public Function g_toHexString(ByRef buff() As Byte) As String

        Dim ret_str As String = ""
        Dim i As Integer

        For i = 0 To UBound(buff)

            ' Hex adds no leading zero, so 5 becomes "5 ". Every byte, including the last, is
            ' followed by a space.
            ret_str = ret_str & Hex(buff(i)) & " "

        Next i

        Return ret_str

    End Function

    Public Function g_toBytesString(ByVal nTotalBytes As Long) As String

        Dim ret_str As String = ""

        If (nTotalBytes < 1024) Then

            ret_str = CStr(nTotalBytes) & "Bytes"

        ElseIf (nTotalBytes < 1024 * 1024) Then

            ' For example, 1536 gives "1.5KB" and 1024 gives "1.0KB".
            ret_str = Format(nTotalBytes / 1024, "#0.0") & "KB"

        Else

            ret_str = Format(nTotalBytes / (1024 * 1024), "#0.0") & "MB"

        End If

        Return ret_str

    End Function

End Module
