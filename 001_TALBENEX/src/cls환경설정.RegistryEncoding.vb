' Stores and loads application settings as values under HKEY_LOCAL_MACHINE, with an optional
' character-by-character XOR encoding. It also has helpers that test whether a database host is
' this machine and that write text to a file. The writers build their key from
' SOFTWARE\MansangR2\환경설정 plus Common.g_strAppPath, while the decoding reader searches four fixed
' SOFTWARE\Mansang\환경설정 install-path keys in turn. Encode and Decode apply the same XOR with the
' given key and &H25, so a value written by setConfigString폴더별WithEncode reads back through Decode
' when both use key 69. Registry and network errors are shown in a message box and are not thrown.
Imports System.Windows.Forms.DialogResult
Imports System.data
Imports System.data.sqlClient


Partial Public Class cls환경설정
    '-------------------------------------------
    ' 환경설정을 레지스트리에 읽고 쓰기
    '-------------------------------------------

    Public Shared Function getConfigString폴더별WithDecodeV1(ByVal strDataName As String) As String
        ' Option 에 지정된 내용을 레지스트리에서 읽는다.
        Dim RKey As Microsoft.Win32.RegistryKey
        getConfigString폴더별WithDecodeV1 = ""
        Dim progPath1 As String     '====운영서버 전용
        Dim progPath2 As String     '====개발, 운영서버 겸용
        Dim RegStr As String

        Try
            progPath1 = "SOFTWARE\Mansang\환경설정\C:\Program Files\만상(灣商)"
            ' Opens the key read-only. A missing key is created so that GetValue has a key to
            ' query, and a newly created key holds no values, so the lookup yields an empty
            ' string.
            RKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(progPath1)
            If RKey Is Nothing Then
                RKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(progPath1)
            End If
            ' GetValue returns Nothing for an absent value, and Decode turns that into an empty
            ' string, which lets the next path be tried.
            getConfigString폴더별WithDecodeV1 = Decode(RKey.GetValue(strDataName), 69)
            RKey.Close()
            ' Each later lookup runs only while the result is still empty, so the first path with
            ' a non-empty decoded value wins. The order is C: with the (灣商) suffix, then D:, then
            ' C: and D: without it.
            If getConfigString폴더별WithDecodeV1 = "" Then
                progPath1 = "SOFTWARE\Mansang\환경설정\D:\Program Files\만상(灣商)"
                RKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(progPath1)
                If RKey Is Nothing Then
                    RKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(progPath1)
                End If
                getConfigString폴더별WithDecodeV1 = Decode(RKey.GetValue(strDataName), 69)
                RKey.Close()
            End If
            If getConfigString폴더별WithDecodeV1 = "" Then
                progPath1 = "SOFTWARE\Mansang\환경설정\C:\Program Files\만상"
                RKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(progPath1)
                If RKey Is Nothing Then
                    RKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(progPath1)
                End If
                getConfigString폴더별WithDecodeV1 = Decode(RKey.GetValue(strDataName), 69)
                RKey.Close()
            End If
            If getConfigString폴더별WithDecodeV1 = "" Then
                progPath1 = "SOFTWARE\Mansang\환경설정\D:\Program Files\만상"
                RKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(progPath1)
                If RKey Is Nothing Then
                    RKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(progPath1)
                End If
                getConfigString폴더별WithDecodeV1 = Decode(RKey.GetValue(strDataName), 69)
                RKey.Close()
            End If

        Catch exc As Exception
            ' Any failure, such as lacking rights to create a key under HKEY_LOCAL_MACHINE, gives
            ' an empty result after the message box.
            getConfigString폴더별WithDecodeV1 = ""
            MsgBox(exc.ToString(), MsgBoxStyle.Critical)
        End Try

    End Function

    '-------------------------------------------
    ' 환경설정을 레지스트리에 읽고 쓰기
    '-------------------------------------------

    Public Shared Sub setConfigString폴더별(ByVal strDataName As String, ByVal strDataValue As String, Optional ByVal strSubKey As String = "")
        ' Option 에 지정된 내용을 레지스트리에 쓴다.
        Dim RKey As Microsoft.Win32.RegistryKey
        Dim RegStr As String
        ' The writers use one key per program folder, unlike the fixed paths the decoding reader
        ' searches. An optional strSubKey adds one more level below it.
        RegStr = "SOFTWARE\MansangR2\환경설정\" + Common.g_strAppPath
        If strSubKey <> "" Then RegStr = RegStr + "\" + strSubKey
        Try
            ' The key is opened writable because the second argument is True, and CreateSubKey
            ' covers the first write to a new folder key.
            RKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(RegStr, True)
            If RKey Is Nothing Then
                RKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(RegStr)
            End If
            RKey.SetValue(cls공통.checknull(strDataName, "S"), cls공통.checknull(strDataValue, "S"))
            RKey.Close()
        Catch exc As Exception
            MsgBox(exc.ToString(), MsgBoxStyle.Critical)
        End Try
    End Sub

    Public Shared Function Encode(ByVal strValue As String, ByVal nKey As Integer) As String
        '데이터를 암호화하기 위해 문자열을 인코딩화

        Dim nPos, nTextLen As Integer
        ' This preset size is discarded when ToCharArray assigns a new array, so the input length
        ' is not limited to 129 characters.
        Dim sChr(0 To 128) As Char
        Dim strRtn As String

        ' Both Nothing and an empty string return an empty string before the loop runs.
        If strValue Is Nothing Then
            Encode = ""
            Exit Function
        End If
        If strValue = "" Then
            Encode = ""
            Exit Function
        End If
        '바이트 배열로 바꾸기
        sChr = strValue.ToCharArray()


        '문자열의 길이
        nTextLen = strValue.Length


        '문자열을 엔코딩
        For nPos = 0 To nTextLen - 1
            ' Each character code is XORed with nKey and then with &H25. For 'A' (65) with key 69,
            ' 65 Xor 69 = 4 and 4 Xor 37 = 33, giving '!'.
            sChr(nPos) = CChar(Chr(Asc(sChr(nPos)) Xor nKey Xor &H25))
        Next
        '바이트를 문자열로 바꾸기
        strRtn = New String(sChr)

        ' Mid with the full length returns the whole converted string.
        Encode = Mid(strRtn, 1, nTextLen)
    End Function


    ''' <summary>
    ''' Uses the same transform as Encode, because XOR undoes itself. For '!' (33) with key 69, 33
    ''' Xor 69 = 100 and 100 Xor 37 = 65, which restores 'A'.
    ''' </summary>
    Public Shared Function Decode(ByVal strValue As String, ByVal nKey As Integer) As String
        '데이터를 암호화하기 위해 문자열을 디코딩화

        Dim nPos, nTextLen As Integer
        Dim sChr(0 To 128) As Char
        Dim strRtn As String

        If strValue Is Nothing Then
            Decode = ""
            Exit Function
        End If
        If strValue = "" Then
            Decode = ""
            Exit Function
        End If
        '바이트 배열로 바꾸기
        sChr = strValue.ToCharArray()

        '문자열의 길이
        nTextLen = strValue.Length

        '문자열을 디코딩
        For nPos = 0 To nTextLen - 1
            sChr(nPos) = CChar(Chr(Asc(sChr(nPos)) Xor nKey Xor &H25))
        Next
        '바이트를 문자열로 바꾸기
        strRtn = New String(sChr)

        Decode = Microsoft.VisualBasic.Mid(strRtn, 1, nTextLen)
    End Function

    Public Shared Sub setConfigString폴더별WithEncode(ByVal strDataName As String, ByVal strDataValue As String)
        ' Option 에 지정된 내용을 레지스트리에 쓴다.
        Dim RKey As Microsoft.Win32.RegistryKey
        Dim RegStr As String
        '환경설정을 보기 위한 RegEDIT.EXE 를 수행한후 다음을 참조하세요.
        'HKEY_LOCAL_MACHINE\SOFTWARE\MansangR2\환경설정
        RegStr = "SOFTWARE\MansangR2\환경설정\" + Common.g_strAppPath
        Try
            RKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(RegStr, True)
            If RKey Is Nothing Then
                RKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(RegStr)
            End If
            ' Only the value is encoded, not the name. It uses key 69, the same key
            ' getConfigString폴더별WithDecodeV1 passes to Decode.
            RKey.SetValue(cls공통.checknull(strDataName, "S"), Encode(strDataValue, 69))
            RKey.Close()
        Catch exc As Exception
            MsgBox(exc.ToString(), MsgBoxStyle.Critical)
        End Try
    End Sub

    Public Shared Function get최종작업전표종류() As String
        ' Reads the value stored under DATANAME_최종작업전표종류 through getConfigString폴더별, passing an
        ' empty second argument. set최종작업전표종류 writes the same name without encoding.
        get최종작업전표종류 = getConfigString폴더별(DATANAME_최종작업전표종류, "")
    End Function

    Public Shared Sub set최종작업전표종류(ByVal str전표종류 As String)
        setConfigString폴더별(DATANAME_최종작업전표종류, str전표종류)
    End Sub

    Public Shared Function IsLocalIP(ByVal strDB서버 As String) As Boolean
        Dim IsEqual As Boolean = False
        Dim j As Integer
        Dim ipLocal, ipDB As System.Net.IPAddress
        Dim hostName As String
        Dim strLocal, strDB As String
        Dim phisix As System.Net.IPHostEntry
        Dim phisixDB As System.Net.IPHostEntry

        '점검
        Try

            ' Takes part 0 of the server string, split on a backslash by cls공통.getSplitValue, so
            ' only that part is resolved.
            strDB = Trim(cls공통.getSplitValue(strDB서버, "\", 0))

            strLocal = "localhost"

            '자신의 IP
            phisix = System.Net.Dns.Resolve(strLocal)
            ' Only the first resolved address of the database host is compared. If resolution
            ' returns no addresses, indexing AddressList raises an error that is caught below.
            phisixDB = System.Net.Dns.Resolve(strDB)

            ' 원격지 IP
            ipDB = phisixDB.AddressList(0)

            For j = 0 To UBound(phisix.AddressList)
                ipLocal = phisix.AddressList(j)
                If ipDB.ToString = ipLocal.ToString Then
                    IsEqual = True
                    Exit For
                End If
            Next
            If ipDB.ToString = "127.0.0.1" Then
                IsEqual = True
            End If

        Catch exc As Exception
            ' Resolution errors give False after the message is shown.
            IsEqual = False
            MsgBox(exc.ToString, MsgBoxStyle.Critical)
        End Try

        Return IsEqual
    End Function


    Public Shared Function writeToFile(ByVal strMsg As String, ByVal strFile As String) As Boolean
        ' CreateText creates or overwrites the file. There is no Try here, so I/O errors reach the
        ' caller, and a True result only means the write finished.
        Dim fs As IO.StreamWriter = IO.File.CreateText(strFile)

        writeToFile = True
        fs.Write(strMsg)
        fs.Close()
    End Function

End Class
