' Holds one client connection's state and converts each protocol command between its request or
' response object and a byte message. Every *2MemoryStream method writes a single command byte,
' then the object's text fields as fixed-width, space-padded UTF-16LE strings, with single-byte
' results and four-byte little-endian integers where a command has them. The get* methods do the
' reverse: they read those fields from the shared receive buffer at fixed byte offsets, where
' index 0 holds the command byte. A receive must therefore fill buffer before any get* method
' runs, and the request and response objects created with the instance are filled and overwritten
' in place by these methods.
Imports System.Net.Sockets
Imports System.IO
Imports System.Text
Imports System.Threading

''' <summary>
''' Besides the socket and receive buffer, each instance carries login details, a command-sequence
''' marker, one request and response object per command, and progress fields for sending a file.
''' </summary>
Public Class clsStateObject

    ' Client socket.
    Public workSocket As Socket = Nothing
    ' Size of receive buffer.
    Public Const BufferSize As Integer = 3149824
    ' Receive buffer.
    Public buffer(BufferSize) As Byte
    ' Network Stream
    Public stream As NetworkStream
    ' Received data string.
    Public sb As New StringBuilder
    ' Bytes read from the buffer
    Public readBytes As Integer

    ' client 정보
    Public m_strUserID As String
    Public m_strPassword As String
    Public m_bLogon As Boolean = False
    Public m_ConnectionTime As DateTime
    Public m_strClientEndPoint As String
    Public m_strProductName As String ' EYFTX, RYAN, ......
    Public m_strProductVersion As String

    ' 프로그램 첫번째 실행한번만 체크하기 위한 Flag
    Public m_bOnlyOneTime As Boolean = False

    ''' <summary>
    ''' Created nonsignaled. A ManualResetEvent stays signaled after Set until Reset is called, so
    ''' every waiter is released rather than only one.
    ''' </summary>
    Public m_oneDone As New ManualResetEvent(False)

    ' Command Sequence
    Public m_CMD_SEQ As CommandSequence = CommandSequence.RQLOGIN
    ''' <summary>
    ''' A one-character string made of a single space, so m_CMD is never Nothing before a command is
    ''' recorded.
    ''' </summary>
    Public m_CMD As New String(" ", 1)

    ' Command issued by client
    Public m_rqLogin As New clsRQLOGIN
    ''' <summary>
    ''' Each command gets its objects here at construction. The serializers read from them and the
    ''' parsers write into them, so each new parse overwrites the fields of the same instance rather
    ''' than creating a new one.
    ''' </summary>
    Public m_rsLogin As New clsRSLOGIN

    Public m_rqLogout As New clsRQLOGOUT

    Public m_rqCanDown As New clsRQCANDOWN
    Public m_rsCanDown As New clsRSCANDOWN

    Public m_rqVerInfo As New clsRQVERINFO
    Public m_rsVerInfo As New clsRSVERINFO

    Public m_rqNotice As New clsRQNOTICE
    Public m_rsNotice As New clsRSNOTICE

    Public m_rqGetFList As New clsRQGETFLIST
    Public m_rsGetFList As New clsRSGETFLIST

    Public m_rqGetFile As New clsRQGETFILE
    Public m_rsGetFile As New clsRSGETFILE

    ''' <summary>
    ''' These two use different names from the m_rq/m_rs pattern, but the RQCHKANO and RSCHKANO
    ''' methods read and fill exactly these objects.
    ''' </summary>
    Public CheckAccountNoRequest As New CheckAnoRequest
    Public CheckAccountNoResponse As New clsRSCHKANO

    Public m_rqNetuseEDate As New clsRQNETUSEEDATE
    Public m_rsNetuseEDate As New clsRSNETUSEEDATE

    Public m_rqCANUPDATE As New clsRQCANUPDATE
    Public m_rsCANUPDATE As New clsRSCANUPDATE

    Public m_strDir As String
    Public m_strFileList() As String
    ''' <summary>
    ''' Starts at -1, which is not a valid index into m_strFileList until code sets it.
    ''' </summary>
    Public m_nFileIndex As Integer = -1
    Public m_nRetryCount As Integer = 0

    Public m_strSendFileName As String = ""
    ''' <summary>
    ''' Declared Long, so the send position can pass the Integer range for large files.
    ''' </summary>
    Public m_nSendFilePosition As Long = 0
    Public m_bSendFileReady As Boolean = False

    Public m_fsSendFile As FileStream

    ''' <summary>
    ''' Sets the user ID and password to empty strings so they are not Nothing before any login data
    ''' is stored.
    ''' </summary>
    Public Sub New()
        m_strUserID = ""
        m_strPassword = ""
    End Sub

    '***************************************************************************
    ' RQLogin을 Client에게 전송하기위하여 Memory Stream으로 변환한다.
    '
    ' <PRAMETER>
    '     m_rqLogin 객체
    ' <RETURN VALUE>
    '     변환된 Memory Stream
    '
    '***************************************************************************
    Public Function RQLOGIN2MemoryStream() As MemoryStream
        ' 49 Byte Buffer (USRID/PASSWORD)
        Dim out(48) As Byte
        Dim temp, pad, s As String

        ' The argument is only the starting capacity. An expandable MemoryStream grows as bytes
        ' are written, and the out array is replaced by GetBytes below, so its declared size does
        ' not limit the message.
        Dim ms As New MemoryStream(1 + out.Length)

        ' Command byte 16 marks the login request. The getRQLOGIN parser skips this byte before
        ' reading fields.
        ms.WriteByte(16)

        With m_rqLogin

            temp = .USERID
            ' Pads the user ID with spaces to exactly 16 characters. For example, "abc" gets 13
            ' spaces. A user ID longer than 16 characters makes the count negative, and New String
            ' then throws ArgumentOutOfRangeException, so callers must keep USERID to 16
            ' characters or fewer (PASSWORD to 32 below).
            pad = New String(" ", 16 - temp.Length)
            temp = temp & pad

            s = .PASSWORD
            pad = New String(" ", 32 - s.Length)
            s = s & pad

        End With

        ' Joins the two padded fields into 48 characters: the user ID in characters 1 to 16, the
        ' password in 17 to 48.
        pad = temp & s
        ' Encoding.Unicode is UTF-16LE, two bytes per character, so the 48 characters become 96
        ' bytes. The whole message is 1 + 96 = 97 bytes.
        out = System.Text.Encoding.Unicode.GetBytes(pad)
        ms.Write(out, 0, out.Length)

        ' The stream is returned with Position at the end of the written data. A caller that reads
        ' from it must rewind first or take its contents another way.
        Return ms
    End Function

    ''' <summary>
    ''' 사 용 법: RQLOGIN을 읽어들이면 다 끝난다.
    ''' 설    명: m_rqLogIn에 로그인 명령이 파싱되어진다.
    ''' </summary>
    Public Sub getRQLOGIN()
        ' Wraps the whole receive buffer, starting at position 0, so the reads below walk the
        ' login message from its command byte.
        Dim ms As New MemoryStream(buffer)

        With m_rqLogin

            Dim out As Byte
            Dim user, pass As Byte()

            ReDim user(31)
            ReDim pass(63)

            ' Consumes the command byte at index 0 so the user ID read starts at index 1.
            out = ms.ReadByte
            ' 32 bytes is the 16-character user ID field. The 64 bytes for the password that
            ' follow are its 32 characters, matching the layout RQLOGIN2MemoryStream writes.
            ms.Read(user, 0, 32)
            ms.Read(pass, 0, 64)

            ' Trim removes the space padding added on the sending side. For example, "abc" plus 13
            ' spaces comes back as "abc".
            .USERID = Trim(System.Text.Encoding.Unicode.GetString(user))
            .PASSWORD = Trim(System.Text.Encoding.Unicode.GetString(pass))

        End With
    End Sub

    ' End Of getRQLogin

    '***************************************************************************
    ' MemoryStream형태로 수신된 RQLogin을 객체형태로 변환한다.
    '
    ' <PRAMETER>
    '     m_rqLogin 객체
    ' <RETURN VALUE>
    '     None
    '
    '***************************************************************************
    Public Sub getRQLOGIN(ByVal ms As MemoryStream)

        With m_rqLogin

            ' 96 bytes decode to 48 UTF-16 characters, the padded user ID followed by the padded
            ' password.
            Dim out(95) As Byte

            ' Reads from the stream's current position and does not skip a command byte itself.
            ' Read may also return fewer than 96 bytes if the stream is shorter.
            ms.Read(out, 0, out.Length)

            Dim tmp As String
            tmp = System.Text.Encoding.Unicode.GetString(out)


            ' Mid is 1-based: characters 1 to 16 are the user ID, and Mid(tmp, 17, 32) takes
            ' characters 17 to 48, the password.
            .USERID = Trim(Mid(tmp, 1, 16))
            .PASSWORD = Trim(Mid(tmp, 17, 32))

        End With

    End Sub

    Public Function RSLOGIN2MemoryStream() As MemoryStream
        ' 18 Byte Buffer (USRID, RESULT)
        Dim out(17) As Byte
        Dim temp, pad, s As String

        Dim ms As New MemoryStream(1 + out.Length)

        ' Command byte 17 marks the login response: a 16-character user ID (32 bytes), then one
        ' result byte, for 34 bytes in total.
        ms.WriteByte(17)

        With m_rsLogin
            ' RSLOGIN 는 로그인 결과 리턴한다. m_rsLogin의 RESULT값으로 판달결과를 리턴
            temp = .USERID
            pad = New String(" ", 16 - temp.Length)
            temp = temp & pad

            ' 결과코드는 Byte 단위로 결정된다.
            s = temp
            out = System.Text.Encoding.Unicode.GetBytes(s)
            ms.Write(out, 0, out.Length)

            ' RESULT goes out as one raw byte after the text, at index 1 + 32 = 33. WriteByte
            ' takes a Byte, so the value must fit 0 to 255.
            ms.WriteByte(.RESULT)


        End With

        Return ms

    End Function


    '***************************************************************************
    ' Client에서 수신된 Socket의 내용을 분석하여 RSLogin 정보를 업데이트시킴
    '
    '***************************************************************************
    Public Sub getRSLOGIN()
        With m_rsLogin
            ' Socket의 중간에 있는 RSLOGIN을 제대로 분석하여 접속정보를 설정하라.
            .USERID = System.Text.Encoding.Unicode.GetString(buffer, 1, 32)
            ' Index 33 is just past the 32 text bytes that follow the command byte, where
            ' RSLOGIN2MemoryStream puts RESULT.
            .RESULT = buffer(33)
        End With
    End Sub

    '***************************************************************************
    ' RQLogout을 Client에게 전송하기위하여 Memory Stream으로 변환한다.
    '
    ' <PRAMETER>
    '     m_rqLogout 객체
    ' <RETURN VALUE>
    '     변환된 Memory Stream
    '
    '***************************************************************************
    Public Function RQLOGOUT2MemoryStream() As MemoryStream
        ' 17 Byte Buffer (USRID)
        Dim out(16) As Byte
        Dim temp, pad, s As String

        Dim ms As New MemoryStream(1 + out.Length)

        ' Command byte 18. The padded 16-character user ID adds 32 bytes, for a 33-byte message.
        ms.WriteByte(18)

        With m_rqLogout
            temp = .USERID
            pad = New String(" ", 16 - temp.Length)
            temp = temp & pad

            s = temp
            out = System.Text.Encoding.Unicode.GetBytes(s)
            ms.Write(out, 0, out.Length)

        End With

        Return ms

    End Function


    '***************************************************************************
    ' Client에서 수신된 Socket의 내용을 분석하여 RQLogout 정보를 업데이트시킴
    '
    '***************************************************************************
    Public Sub getRQLOGOUT()
        With m_rqLogout

            .USERID = System.Text.Encoding.Unicode.GetString(buffer, 1, 16)

        End With
    End Sub

    Public Function RQCANDOWN2MemoryStream() As MemoryStream
        ' 33 Byte Buffer (PNAME)
        Dim out(32) As Byte
        Dim pnanm As String
        Dim temp, pad, s As String

        Dim ms As New MemoryStream(1 + out.Length)

        ' Command byte 32. PNAME is padded to 32 characters, which become 64 bytes, so the message
        ' is 65 bytes.
        ms.WriteByte(32)

        With m_rqCanDown
            temp = .PNAME
            pad = New String(" ", 32 - temp.Length)
            temp = temp & pad

            ' pnanm is always empty here, so s is just the padded PNAME.
            pnanm = ""

            s = temp & pnanm
            out = System.Text.Encoding.Unicode.GetBytes(s)
            ms.Write(out, 0, out.Length)

        End With

        Return ms

    End Function

    '***************************************************************************
    ' Client에서 수신된 Socket의 내용을 분석하여 RQCanDown 정보를 업데이트시킴
    '***************************************************************************
    Public Sub getRQCANDOWN()

        With m_rqCanDown
            .PNAME = System.Text.Encoding.Unicode.GetString(buffer, 1, 32)
        End With

    End Sub

    Public Function RSCANDOWN2MemoryStream() As MemoryStream
        ' 67 Byte Buffer (PNAME, RESULT)
        Dim out(66) As Byte
        Dim temp, pad, s As String

        Dim ms As New MemoryStream(1 + out.Length)

        ' Command byte 33: the 32-character PNAME as 64 bytes, then the result byte.
        ms.WriteByte(33)

        With m_rsCanDown

            temp = .PNAME
            pad = New String(" ", 32 - temp.Length)
            temp = temp & pad


            ' 결과코드는 Byte 단위로 결정된다.
            s = temp
            out = System.Text.Encoding.Unicode.GetBytes(s)
            ms.Write(out, 0, out.Length)

            ' The result byte lands at index 1 + 64 = 65.
            ms.WriteByte(.RESULT)


        End With

        Return ms

    End Function


    '***************************************************************************
    ' Client에서 수신된 Socket의 내용을 분석하여 RSCanDown 정보를 업데이트시킴
    '***************************************************************************
    Public Sub getRSCANDOWN()

        With m_rsCanDown

            .PNAME = System.Text.Encoding.Unicode.GetString(buffer, 1, 32)
            ' Index 65 matches where RSCANDOWN2MemoryStream writes the result byte.
            .RESULT = buffer(65)

        End With

    End Sub


    Public Function RQVERINFO2MemoryStream() As MemoryStream
        ' 161 Byte Buffer (PNAME,FNAME)
        Dim out(160) As Byte
        Dim temp, pad, s As String

        Dim ms As New MemoryStream(1 + out.Length)

        ' Command byte 48. PNAME (32 characters) and FNAME (128 characters) give 160 characters,
        ' which is 320 bytes after encoding, for a 321-byte message.
        ms.WriteByte(48)

        With m_rqVerInfo

            temp = .PNAME
            pad = New String(" ", 32 - temp.Length)
            temp = temp & pad

            s = .FNAME
            pad = New String(" ", 128 - s.Length)
            s = s & pad

            pad = temp & s
            out = System.Text.Encoding.Unicode.GetBytes(pad)
            ms.Write(out, 0, out.Length)

        End With

        Return ms

    End Function

    '***************************************************************************
    ' MemoryStream형태로 수신된 RQVerInfo을 객체형태로 변환한다.
    '
    ' <PRAMETER>
    '     m_rqVerInfo 객체
    ' <RETURN VALUE>
    '     None
    '
    '***************************************************************************
    Public Sub getRQVERINFO()
        With m_rqVerInfo

            .PNAME = System.Text.Encoding.Unicode.GetString(buffer, 1, 32)
            .FNAME = System.Text.Encoding.Unicode.GetString(buffer, 33, 128)

        End With

    End Sub

    Public Function RSVERINFO2MemoryStream() As MemoryStream
        ' 4483 Byte Buffer (PNAME, FNAME, VERSION, RESULT, CONTENTS)
        Dim out(4482) As Byte
        Dim pname, fname, ver, pad, result, contents As String

        Dim ms As New MemoryStream(1 + out.Length)

        ' Command byte 49. PNAME, FNAME and VERSION are written as 32 + 128 + 32 = 192 characters,
        ' or 384 bytes.
        ms.WriteByte(49)

        With m_rsVerInfo

            pname = .PNAME
            pad = New String(" ", 32 - pname.Length)
            pname = pname & pad

            fname = .FNAME
            pad = New String(" ", 128 - fname.Length)
            fname = fname & pad

            ver = .VERSION
            pad = New String(" ", 32 - ver.Length)
            ver = ver & pad

            ' 결과코드는 Byte 단위로 결정된다.
            result = pname & fname & ver
            out = System.Text.Encoding.Unicode.GetBytes(result)
            ms.Write(out, 0, out.Length)

            ' RESULT sits at index 1 + 384 = 385, between the fixed text header and the contents
            ' block.
            ms.WriteByte(.RESULT)

            contents = .CONTENTS
            ' CONTENTS is padded to 2048 characters, or 4096 bytes, at indices 386 to 4481. The
            ' full message is 1 + 384 + 1 + 4096 = 4482 bytes. CONTENTS longer than 2048
            ' characters makes New String throw.
            pad = New String(" ", 2048 - contents.Length)
            contents = contents & pad
            result = contents
            out = System.Text.Encoding.Unicode.GetBytes(result)
            ms.Write(out, 0, out.Length)

        End With

        Return ms

    End Function

    '***************************************************************************
    ' MemoryStream형태로 수신된 RSVerInfo을 객체형태로 변환한다.
    '
    ' <PRAMETER>
    '     m_rsVerInfo 객체
    ' <RETURN VALUE>
    '     None
    '***************************************************************************
    Public Sub getRSVERINFO()
        ' The offsets trace the RSVERINFO2MemoryStream layout: PNAME at bytes 1 to 64, FNAME at 65
        ' to 320, VERSION at 321 to 384, RESULT at 385, and CONTENTS at 386 to 4481. Strings keep
        ' their padding spaces because nothing trims them.
        With m_rsVerInfo

            .PNAME = System.Text.Encoding.Unicode.GetString(buffer, 1, 64)
            .FNAME = System.Text.Encoding.Unicode.GetString(buffer, 65, 256)
            .VERSION = System.Text.Encoding.Unicode.GetString(buffer, 321, 64)
            .RESULT = buffer(385)
            .CONTENTS = System.Text.Encoding.Unicode.GetString(buffer, 386, 4096)

        End With

    End Sub

    ''' <summary>
    ''' Uses command byte 53 and the m_rsNotice fields. Unlike RSVERINFO it writes no VERSION
    ''' field. Here RESULT lands at 1 + (32 + 128) × 2 = 321, and the message is 64 bytes shorter
    ''' than RSVERINFO.
    ''' </summary>
    Public Function RSNOTICE2MemoryStream() As MemoryStream
        ' 4483 Byte Buffer (PNAME, FNAME, RESULT, CONTENTS)
        Dim out(4482) As Byte
        Dim pname, fname, pad, result, contents As String

        Dim ms As New MemoryStream(1 + out.Length)

        ' Command byte 53. The layout matches RSVERINFO without VERSION.
        ms.WriteByte(53)

        With m_rsNotice

            pname = .PNAME
            pad = New String(" ", 32 - pname.Length)
            pname = pname & pad

            fname = .FNAME
            pad = New String(" ", 128 - fname.Length)
            fname = fname & pad

            ' 결과코드는 Byte 단위로 결정된다.
            result = pname & fname
            out = System.Text.Encoding.Unicode.GetBytes(result)
            ms.Write(out, 0, out.Length)

            ms.WriteByte(.RESULT)

            contents = .CONTENTS
            ' CONTENTS is again 2048 characters, or 4096 bytes, here at indices 322 to 4417,
            ' making the whole notice message 4418 bytes.
            pad = New String(" ", 2048 - contents.Length)
            contents = contents & pad
            result = contents
            out = System.Text.Encoding.Unicode.GetBytes(result)
            ms.Write(out, 0, out.Length)

        End With

        Return ms

    End Function

    '***************************************************************************
    ' RQGETFLIST을 Client에게 전송하기위하여 Memory Stream으로 변환한다.
    '
    ' <PRAMETER>
    '     m_rqGetFList 객체
    ' <RETURN VALUE>
    '     변환된 Memory Stream
    '***************************************************************************
    Public Function RQGETFLIST2MemoryStream() As MemoryStream
        ' 32 + 32 + 1 Byte Buffer (PNAME,VERSION,SUBCMD)
        Dim out(65) As Byte
        Dim pname, version, s As String

        Dim ms As New MemoryStream(1 + out.Length)

        ' Command byte 64. PNAME and VERSION take 64 characters, or 128 bytes, so SUBCMD ends up
        ' at index 129 and the message is 130 bytes.
        ms.WriteByte(64)

        With m_rqGetFList

            pname = .PNAME
            Dim pad As New String(" ", 32 - pname.Length)
            pname = pname & pad

            version = .VERSION
            pad = New String(" ", 32 - version.Length)
            version = version & pad

            s = pname & version
            out = System.Text.Encoding.Unicode.GetBytes(s)
            ms.Write(out, 0, out.Length)

            ' SUBCMD is written as one raw byte, so it must be a value from 0 to 255.
            ms.WriteByte(.SUBCMD)

        End With

        Return ms

    End Function

    '***************************************************************************
    ' MemoryStream형태로 수신된 RQGetFilist을 객체형태로 변환한다.
    '
    ' <PRAMETER>
    '     m_rqGetFList 객체
    ' <RETURN VALUE>
    '     None
    '***************************************************************************
    Public Sub getRQGETFLIST()
        With m_rqGetFList

            .PNAME = System.Text.Encoding.Unicode.GetString(buffer, 1, 32)
            .VERSION = System.Text.Encoding.Unicode.GetString(buffer, 33, 32)

        End With
    End Sub

    '***************************************************************************
    ' RSGETFLIST을 Client에게 전송하기위하여 Memory Stream으로 변환한다.
    '
    ' <PRAMETER>
    '     m_rsGetFList 객체
    ' <RETURN VALUE>
    '     변환된 Memory Stream
    '***************************************************************************
    Public Function RSGETFLIST2MemoryStream() As MemoryStream
        ' 32 + 32 + 128 + 1 + 4 Byte Buffer (PNAME,VERSION,FNAME,RESULT,FSIZE)
        Dim out(193) As Byte
        Dim pname, version, fname, pad, s As String

        Dim ms As New MemoryStream(1 + out.Length)

        ' Command byte 65. PNAME, VERSION and FNAME are 32 + 32 + 128 = 192 characters, or 384
        ' bytes.
        ms.WriteByte(65)

        With m_rsGetFList

            pname = .PNAME
            pad = New String(" ", 32 - pname.Length)
            pname = pname & pad

            version = .VERSION
            pad = New String(" ", 32 - version.Length)
            version = version & pad

            fname = .FNAME
            pad = New String(" ", 128 - fname.Length)
            fname = fname & pad

            s = pname & version & fname
            out = System.Text.Encoding.Unicode.GetBytes(s)
            ms.Write(out, 0, out.Length)

            Dim buf As Byte
            ' RESULT is at index 385, and the four FSIZE bytes follow at 386 to 389.
            ms.WriteByte(.RESULT)

            ' FSIZE goes out least significant byte first. For example, FSIZE 300 (hex 12C) is
            ' sent as 2C 01 00 00.
            buf = CByte(.FSIZE And &HFF) ' LSB
            ms.WriteByte(buf)

            buf = CByte((.FSIZE And &HFF00) >> 8)
            ms.WriteByte(buf)

            buf = CByte((.FSIZE And &HFF0000) >> 16)
            ms.WriteByte(buf)

            buf = CByte((.FSIZE And &HFF000000) >> 24) ' MSB
            ms.WriteByte(buf)

        End With

        Return ms

    End Function

    '***************************************************************************
    ' MemoryStream형태로 수신된 RSGetFilist을 객체형태로 변환한다.
    '
    ' <PRAMETER>
    '     m_rsGetFList 객체
    ' <RETURN VALUE>
    '     None
    '***************************************************************************
    Public Sub getRSGETFLIST()

        ' The parse follows the RSGETFLIST2MemoryStream layout: PNAME at bytes 1 to 64, VERSION at
        ' 65 to 128, FNAME at 129 to 384, and RESULT at 385. The FSIZE bytes at 386 to 389 are not
        ' read here.
        With m_rsGetFList

            .PNAME = System.Text.Encoding.Unicode.GetString(buffer, 1, 64)
            .VERSION = System.Text.Encoding.Unicode.GetString(buffer, 65, 64)
            .FNAME = System.Text.Encoding.Unicode.GetString(buffer, 129, 256)
            .RESULT = buffer(385)

        End With

    End Sub

    '***************************************************************************
    ' RQGETFILE을 Client에게 전송하기위하여 Memory Stream으로 변환한다.
    '
    ' <PRAMETER>
    '     m_rqGetFile 객체
    ' <RETURN VALUE>
    '     변환된 Memory Stream
    '***************************************************************************
    Public Function RQGETFILE2MemoryStream() As MemoryStream
        ' 32 + 32 + 128 + 1 Byte Buffer (PNAME,VERSION,FNAME,SUBCMD)
        Dim out(193) As Byte
        Dim pname, version, s, fname, pad As String

        Dim ms As New MemoryStream(1 + out.Length)

        ' Command byte 96. The message has the same 384-byte text header as RSGETFLIST, followed
        ' by the sub-command byte at index 385.
        ms.WriteByte(96)

        With m_rqGetFile

            pname = .PNAME
            pad = New String(" ", 32 - pname.Length)
            pname = pname & pad

            version = .VERSION
            pad = New String(" ", 32 - version.Length)
            version = version & pad

            fname = .FNAME
            pad = New String(" ", 128 - fname.Length)
            fname = fname & pad

            s = pname & version & fname
            out = System.Text.Encoding.Unicode.GetBytes(s)
            ms.Write(out, 0, out.Length)

            ms.WriteByte(.SubCommand)

        End With

        Return ms

    End Function

    '***************************************************************************
    ' MemoryStream형태로 수신된 RQGetFile을 객체형태로 변환한다.
    '
    ' <PRAMETER>
    '     m_rqGetFile 객체
    ' <RETURN VALUE>
    '     None
    '***************************************************************************
    Public Sub getRQGETFILE()
        ' The offsets match RQGETFILE2MemoryStream: PNAME at bytes 1 to 64, VERSION at 65 to 128,
        ' and FNAME at 129 to 384. The SubCommand byte at 385 is not read here.
        With m_rqGetFile

            .PNAME = System.Text.Encoding.Unicode.GetString(buffer, 1, 64)
            .VERSION = System.Text.Encoding.Unicode.GetString(buffer, 65, 64)
            .FNAME = System.Text.Encoding.Unicode.GetString(buffer, 129, 256)

        End With

    End Sub


    '***************************************************************************
    ' RSGETFILE을 Client에게 전송하기위하여 Memory Stream으로 변환한다.
    '
    ' <PRAMETER>
    '     m_rsGetFile 객체
    ' <RETURN VALUE>
    '     변환된 Memory Stream
    '***************************************************************************
    Public Function RSGETFILE2MemoryStream() As MemoryStream
        ' 32 + 32 + 128 + 1 + 1048576 + 4 + 4 Byte Buffer (PNAME,VERSION,FNAME,RESULT,DATA,SENTBYTES,CHECKSUM)
        ' 1024 * 1024
        Dim out() As Byte
        Dim pname, version, fname, pad, s As String
        Dim b0, b1, b2, b3 As Byte
        Dim lCRC As Long = 0
        Dim lPos As Long = 0



        ' Only a starting capacity. The stream expands if the message needs more.
        Dim ms As New MemoryStream(1048778)


        ' Command byte 98 marks a file data block.
        ms.WriteByte(98)

        With m_rsGetFile

            pname = .PNAME
            pad = New String(" ", 32 - pname.Length)
            pname = pname & pad

            version = .VERSION
            pad = New String(" ", 32 - version.Length)
            version = version & pad

            fname = .FNAME
            pad = New String(" ", 128 - fname.Length)
            fname = fname & pad

            pad = pname & version & fname
            out = System.Text.Encoding.Unicode.GetBytes(pad)
            ms.Write(out, 0, out.Length)

            ' RESULT is at index 1 + 384 = 385, just before the data block.
            ms.WriteByte(.RESULT)

            ' Always writes exactly 1,048,576 bytes of DATA starting at index 386, whatever the
            ' file's remaining length. DATA must hold at least that many bytes, or Write throws
            ' ArgumentException.
            ms.Write(.DATA, 0, 1024 * 1024)

            lCRC = 0
            ' lCRC is zero at this point, so CHECKSUM is set to 0 and its four bytes below are
            ' always zero.
            .CHECKSUM = CInt(lCRC And &HFFFFFFFF)


            ' 몇까지 먼지 전송한다.
            b0 = CByte(.SENTBYTES And &HFF) ' LSB
            b1 = CByte((.SENTBYTES And &HFF00) >> 8)
            b2 = CByte((.SENTBYTES And &HFF0000) >> 16)
            b3 = CByte((.SENTBYTES And &HFF000000) >> 24) ' MSB

            ' SENTBYTES occupies indices 386 + 1,048,576 = 1,048,962 to 1,048,965, least
            ' significant byte first. CHECKSUM follows at 1,048,966 to 1,048,969, for 1,048,970
            ' bytes in total.
            ms.WriteByte(b0)
            ms.WriteByte(b1)
            ms.WriteByte(b2)
            ms.WriteByte(b3)

            b0 = CByte(.CHECKSUM And &HFF) ' LSB
            b1 = CByte((.CHECKSUM And &HFF00) >> 8)
            b2 = CByte((.CHECKSUM And &HFF0000) >> 16)
            b3 = CByte((.CHECKSUM And &HFF000000) >> 24) ' MSB

            ms.WriteByte(b0)
            ms.WriteByte(b1)
            ms.WriteByte(b2)
            ms.WriteByte(b3)

        End With

        Return ms

    End Function

    '***************************************************************************
    ' MemoryStream형태로 수신된 RSGetFile을 객체형태로 변환한다.
    '
    ' <PRAMETER>
    '     m_rsGetFile 객체
    ' <RETURN VALUE>
    '     None
    '***************************************************************************
    Public Sub getRSGETFILE()

        Dim from, count, i, temp1, temp2, temp3, temp0 As Integer

        With m_rsGetFile

            .PNAME = System.Text.Encoding.Unicode.GetString(buffer, 1, 32)
            .VERSION = System.Text.Encoding.Unicode.GetString(buffer, 33, 32)
            .FNAME = System.Text.Encoding.Unicode.GetString(buffer, 65, 128)
            ' Index 385 is where RSGETFILE2MemoryStream writes RESULT.
            .RESULT = buffer(385)

            ' 4194304
            from = 386
            count = 0

            ' 0 (NUL) ~ 7 (TAB+7)
            ' 1024 (1024 * 1024) 1,048,576
            For i = from To from + (1024 * 1024)
                .DATA(count) = buffer(i)
                count += 1
            Next

            from += 1024 * 1024

            ' After skipping the data block, from is 386 + 1,048,576 = 1,048,962, the position
            ' where the writer puts the first SENTBYTES byte.
            temp0 = buffer(from)                ' 0
            temp1 = buffer(from + 1)            ' 0 + 8 = 8
            temp2 = buffer(from + 2)            ' 0 + 8 + 16 = 24
            temp3 = buffer(from + 3)            ' 0 + 8 + 16 + 24 = 48

            ' Rebuilds the little-endian value. For example, bytes 2C 01 00 00 give (1 << 8) + 44
            ' = 300.
            .SENTBYTES = (temp3 << 24) + (temp2 << 16) + (temp1 << 8) + temp0

            temp0 = buffer(from + 4)            ' 0
            temp1 = buffer(from + 5)            ' 0 + 8 = 8
            temp2 = buffer(from + 6)            ' 0 + 8 + 16 = 24
            temp3 = buffer(from + 7)            ' 0 + 8 + 16 + 24 = 48

            ' The next four bytes are combined the same way into CHECKSUM, with the lowest byte
            ' first.
            .CHECKSUM = (temp3 << 24) + (temp2 << 16) + (temp1 << 8) + temp0

        End With

    End Sub

    '***************************************************************************
    ' RQCHKANO을 Client에게 전송하기위하여 Memory Stream으로 변환한다.
    '
    ' <PRAMETER>
    '     CheckAccountNoRequest 객체
    ' <RETURN VALUE>
    '     변환된 Memory Stream
    '***************************************************************************
    Public Function RQCHKANO2MemoryStream() As MemoryStream
        ' 32byte(PNAME),32byte	(VERSION),
        ' 16byte(BIZNO),64byte(COMPANY),1byte(KIND),256byte(ANO)
        '	구조 = 401byte
        Dim out(401) As Byte
        Dim pname, version, biz, company, kind, ano, s, pad As String

        Dim ms As New MemoryStream(1 + out.Length)

        ' Command byte 112. The fields total 32 + 32 + 16 + 64 + 1 + 256 = 401 characters; the 401
        ' in the layout comment counts characters, not bytes. That is 802 bytes on the wire, for
        ' an 803-byte message.
        ms.WriteByte(112)

        With CheckAccountNoRequest

            pname = .PNAME
            pad = New String(" ", 32 - pname.Length)
            pname = pname & pad

            version = .VERSION
            pad = New String(" ", 32 - version.Length)
            version = version & pad

            biz = .BIZNO
            pad = New String(" ", 16 - biz.Length)
            biz = biz & pad

            company = .COMPANY
            pad = New String(" ", 64 - company.Length)
            company = company & pad

            kind = .KIND
            ' KIND is padded to one character. An empty KIND becomes a single space, and a KIND
            ' longer than one character makes New String throw.
            pad = New String(" ", 1 - kind.Length)
            kind = kind & pad

            ano = .AnoBlock
            pad = New String(" ", 256 - ano.Length)
            ano = ano & pad

        End With

        ' The concatenation order fixes the field order on the wire: product, version, business
        ' number, company, kind, then the account block.
        s = pname & version & biz & company & kind & ano
        out = System.Text.Encoding.Unicode.GetBytes(s)
        ms.Write(out, 0, out.Length)

        Return ms

    End Function

    '***************************************************************************
    ' MemoryStream형태로 수신된 RQChkAno을 객체형태로 변환한다.
    '
    ' <PRAMETER>
    '     CheckAccountNoRequest 객체
    ' <RETURN VALUE>
    '     None
    '***************************************************************************
    Public Sub getRQCHKANO()
        With CheckAccountNoRequest

            .PNAME = System.Text.Encoding.Unicode.GetString(buffer, 1, 32)
            .VERSION = System.Text.Encoding.Unicode.GetString(buffer, 33, 32)
            .BIZNO = System.Text.Encoding.Unicode.GetString(buffer, 145, 1)
            .COMPANY = System.Text.Encoding.Unicode.GetString(buffer, 145, 1)
            .KIND = System.Text.Encoding.Unicode.GetString(buffer, 145, 1)
            .AnoBlock = System.Text.Encoding.Unicode.GetString(buffer, 145, 1)
        End With

    End Sub

    '***************************************************************************
    ' RSCHKANO을 Client에게 전송하기위하여 Memory Stream으로 변환한다.
    '
    ' <PRAMETER>
    '     CheckAccountNoResponse 객체
    ' <RETURN VALUE>
    '     변환된 Memory Stream
    '***************************************************************************
    Public Function RSCHKANO2MemoryStream() As MemoryStream
        ' 32byte(PNAME),32byte	(VERSION)
        ' 16byte(BIZNO),32byte(COMPANY), 1byte(KIND)
        ' 256byte(ANO), 256byte(RESULT)
        '	구조 = 625byte
        Dim out(625) As Byte
        Dim pname, version, biz, company, kind, ano, result, pad, s As String

        Dim ms As New MemoryStream(1 + out.Length)

        ' Command byte 113. The fields total 32 + 32 + 16 + 32 + 1 + 256 + 256 = 625 characters,
        ' written as 1250 bytes after the command byte. COMPANY here is 32 characters, not the 64
        ' used by the request.
        ms.WriteByte(113)

        With CheckAccountNoResponse


            pname = .PNAME
            pad = New String(" ", 32 - pname.Length)
            pname = pname & pad

            version = .VERSION
            pad = New String(" ", 32 - version.Length)
            version = version & pad

            biz = .BIZNO
            pad = New String(" ", 16 - biz.Length)
            biz = biz & pad

            company = .COMPANY
            pad = New String(" ", 32 - company.Length)
            company = company & pad

            kind = .KIND
            pad = New String(" ", 1 - kind.Length)
            kind = kind & pad

            ano = .AnoBlock
            pad = New String(" ", 256 - ano.Length)
            ano = ano & pad

            ' RESULT in this response is a padded 256-character string, not the single raw byte
            ' used by other commands.
            result = .RESULT
            pad = New String(" ", 256 - result.Length)
            result = result & pad

        End With

        s = pname & version & biz & company & kind & ano & result
        out = System.Text.Encoding.Unicode.GetBytes(s)
        ms.Write(out, 0, out.Length)

        Return ms

    End Function

    '***************************************************************************
    ' MemoryStream형태로 수신된 RSChkAno을 객체형태로 변환한다.
    '
    ' <PRAMETER>
    '     CheckAccountNoResponse 객체
    ' <RETURN VALUE>
    '     None
    '***************************************************************************
    Public Sub getRSCHKANO()
        With CheckAccountNoResponse

            .PNAME = System.Text.Encoding.Unicode.GetString(buffer, 1, 32)
            .VERSION = System.Text.Encoding.Unicode.GetString(buffer, 33, 32)
            .BIZNO = System.Text.Encoding.Unicode.GetString(buffer, 113, 1)
            .COMPANY = System.Text.Encoding.Unicode.GetString(buffer, 113, 1)
            .KIND = System.Text.Encoding.Unicode.GetString(buffer, 113, 1)
            .AnoBlock = System.Text.Encoding.Unicode.GetString(buffer, 113, 1)
            .RESULT = System.Text.Encoding.Unicode.GetString(buffer, 370, 256)

        End With

    End Sub

    '***************************************************************************
    ' RQNETUSEEDATE을 Client에게 전송하기위하여 Memory Stream으로 변환한다.
    '
    ' <PRAMETER>
    '     m_rqNetuseEdate 객체
    ' <RETURN VALUE>
    '     변환된 Memory Stream
    '***************************************************************************
    Public Function RQNETUSEEDATE2MemoryStream() As MemoryStream
        ' 32byte(PNAME),32byte	(VERSION),
        ' 16byte(BIZNO),64byte(COMPANY),1byte(KIND),256byte(ANO)
        '	구조 = 401byte
        Dim out(401) As Byte
        Dim pname, version, biz, company, kind, ano, s, pad As String

        Dim ms As New MemoryStream(1 + out.Length)

        ' Command byte 114, with the same 401-character field layout and padding rules as
        ' RQCHKANO2MemoryStream.
        ms.WriteByte(114)

        With m_rqNetuseEDate

            pname = .PNAME
            pad = New String(" ", 32 - pname.Length)
            pname = pname & pad

            version = .VERSION
            pad = New String(" ", 32 - version.Length)
            version = version & pad

            biz = .BIZNO
            pad = New String(" ", 16 - biz.Length)
            biz = biz & pad

            company = .COMPANY
            pad = New String(" ", 64 - company.Length)
            company = company & pad

            kind = .KIND
            pad = New String(" ", 1 - kind.Length)
            kind = kind & pad

            ano = .AnoBlock
            pad = New String(" ", 256 - ano.Length)
            ano = ano & pad

        End With

        s = pname & version & biz & company & kind & ano
        out = System.Text.Encoding.Unicode.GetBytes(s)
        ms.Write(out, 0, out.Length)

        Return ms

    End Function

    '***************************************************************************
    ' RSNETUSEEDATE을 Client에게 전송하기위하여 Memory Stream으로 변환한다.
    '
    ' <PRAMETER>
    '     m_rsNetuseEDate 객체
    ' <RETURN VALUE>
    '     변환된 Memory Stream
    '***************************************************************************
    Public Function RSNETUSEEDATEMemoryStream() As MemoryStream
        ' 32byte(PNAME),32byte	(VERSION),
        ' 16byte(BIZNO),32byte(COMPANY),1byte(KIND),256byte(ANO)
        ' 20byte(STR_DATE) , 20byte(CUR_DATE), 20byte(END_DATE)
        '	구조 = 429byte
        Dim out(429) As Byte
        Dim pname, version, biz, company, kind, ano, strdate, curdate, enddate, s, pad As String

        Dim ms As New MemoryStream(1 + out.Length)

        ' Command byte 115. The 429 characters (32 + 32 + 16 + 32 + 1 + 256 + 3 × 20) become 858
        ' bytes, for an 859-byte message.
        ms.WriteByte(115)

        With m_rsNetuseEDate

            pname = .PNAME
            pad = New String(" ", 32 - pname.Length)
            pname = pname & pad

            version = .VERSION
            pad = New String(" ", 32 - version.Length)
            version = version & pad

            biz = .BIZNO
            pad = New String(" ", 16 - biz.Length)
            biz = biz & pad

            company = .COMPANY
            pad = New String(" ", 32 - company.Length)
            company = company & pad

            kind = .KIND
            pad = New String(" ", 1 - kind.Length)
            kind = kind & pad

            ano = .AnoBlock
            pad = New String(" ", 256 - ano.Length)
            ano = ano & pad

            ' The three date fields are treated as plain text padded to 20 characters. No date
            ' parsing or formatting happens here, so callers supply already-formatted strings of
            ' at most 20 characters.
            strdate = .STR_DATE
            pad = New String(" ", 20 - strdate.Length)
            strdate = strdate & pad

            curdate = .CUR_DATE
            pad = New String(" ", 20 - curdate.Length)
            curdate = curdate & pad

            enddate = .END_DATE
            pad = New String(" ", 20 - enddate.Length)
            enddate = enddate & pad

        End With

        s = pname & version & biz & company & kind & ano & strdate & curdate & enddate
        out = System.Text.Encoding.Unicode.GetBytes(s)
        ms.Write(out, 0, out.Length)

        Return ms

    End Function

    '***************************************************************************
    ' RQCANUPDATE을 Client에게 전송하기위하여 Memory Stream으로 변환한다.
    '
    ' <PRAMETER>
    '     m_rqCANUPDATE 객체
    ' <RETURN VALUE>
    '     변환된 Memory Stream
    '***************************************************************************
    Public Function RQCANUPDATE2MemoryStream() As MemoryStream
        ' 32byte(PNAME),32byte	(VERSION),
        ' 16byte(BIZNO),64byte(COMPANY),1byte(KIND),256byte(ANO)
        '	구조 = 401byte
        Dim out(401) As Byte
        Dim pname, version, biz, company, kind, ano, s, pad As String

        Dim ms As New MemoryStream(1 + out.Length)

        ' Command byte 128, with the same 401-character request layout as RQCHKANO and
        ' RQNETUSEEDATE.
        ms.WriteByte(128)

        With m_rqCANUPDATE

            pname = .PNAME
            pad = New String(" ", 32 - pname.Length)
            pname = pname & pad

            version = .VERSION
            pad = New String(" ", 32 - version.Length)
            version = version & pad

            biz = .BIZNO
            pad = New String(" ", 16 - biz.Length)
            biz = biz & pad

            company = .COMPANY
            pad = New String(" ", 64 - company.Length)
            company = company & pad

            kind = .KIND
            pad = New String(" ", 1 - kind.Length)
            kind = kind & pad

            ano = .AnoBlock
            pad = New String(" ", 256 - ano.Length)
            ano = ano & pad

        End With

        s = pname & version & biz & company & kind & ano
        out = System.Text.Encoding.Unicode.GetBytes(s)
        ms.Write(out, 0, out.Length)

        Return ms

    End Function

    '***************************************************************************
    ' RSCANUPDATE을 Client에게 전송하기위하여 Memory Stream으로 변환한다.
    '
    ' <PRAMETER>
    '     m_rsCANUPDATE 객체
    ' <RETURN VALUE>
    '     변환된 Memory Stream
    '***************************************************************************
    Public Function RSCANUPDATE2MemoryStream() As MemoryStream
        ' 32byte(PNAME),32byte	(VERSION)
        ' 16byte(BIZNO),32byte(COMPANY), 1byte(KIND)
        ' 256byte(ANO), 256byte(RESULT)
        '	구조 = 625byte
        Dim out(625) As Byte
        Dim pname, version, biz, company, kind, ano, result, pad, s As String

        Dim ms As New MemoryStream(1 + out.Length)

        ' Command byte 129, with the same 625-character layout as RSCHKANO: a 32-character COMPANY
        ' and a 256-character text RESULT.
        ms.WriteByte(129)

        With m_rsCANUPDATE


            pname = .PNAME
            pad = New String(" ", 32 - pname.Length)
            pname = pname & pad

            version = .VERSION
            pad = New String(" ", 32 - version.Length)
            version = version & pad

            biz = .BIZNO
            pad = New String(" ", 16 - biz.Length)
            biz = biz & pad

            company = .COMPANY
            pad = New String(" ", 32 - company.Length)
            company = company & pad

            kind = .KIND
            pad = New String(" ", 1 - kind.Length)
            kind = kind & pad

            ano = .AnoBlock
            pad = New String(" ", 256 - ano.Length)
            ano = ano & pad

            result = .RESULT
            pad = New String(" ", 256 - result.Length)
            result = result & pad

        End With

        ' As in the other string-only messages, no raw bytes follow the text, so the message ends
        ' right after the padded RESULT field.
        s = pname & version & biz & company & kind & ano & result
        out = System.Text.Encoding.Unicode.GetBytes(s)
        ms.Write(out, 0, out.Length)

        Return ms

    End Function

End Class
