Imports System.Net.Dns
Imports System.Text
Imports System.Net.Sockets
Imports System.Threading
Imports System.IO
Imports System.Threading.Timer
''' <summary>
''' Drives one update session against the server: doCommand parses the replies, loginToUpdateServer
''' runs the check, and downloadFile fetches files into the Update folder, which
''' copyFileFromUpdateDir installs on the next run.
''' </summary>
Public Class clsUpdate
    Inherits clsPacket
    Public Const PNAME = "MANSANGR2"
    ''' <summary>
    ''' State handed to timerSend_Callback. nCount counts timer ticks, Timer is disposed by the
    ''' callback after the fourth tick, and m_update is the instance whose doRQLOGOUT is called on
    ''' each earlier tick.
    ''' </summary>
    Public Class tmStateObject
        Public nCount As Integer = 0
        Public Timer As System.Threading.Timer
        Public m_sndDone As ManualResetEvent
        Public m_update As clsUpdate
    End Class
#If Debug Then
    ''' <summary>
    ''' Shared, so the form passed to the most recently constructed instance is the one that every
    ''' shared handler, doCommand included, logs to and focuses.
    ''' </summary>
    Public Shared m_dlgMain As frmMain
#Else
    Public Shared m_dlgMain As frmMain
#End If
    ''' <summary>
    ''' When False, message boxes are skipped. Log lines written through addlog and the error flags
    ''' are still set as usual.
    ''' </summary>
    Public Shared m_bViewErrorMsg As Boolean = True

    ''' <summary>
    ''' The target version is the installed product version, filled by getTargetMansangVersion. The
    ''' source version is the server's VERSION from a command 49 reply. loginToUpdateServer compares
    ''' only their first characters.
    ''' </summary>
    Public Shared m_strTargetManSangVersion As String = ""
    Public Shared m_strSourceManSangVersion As String = ""
    ''' <summary>
    ''' Filled from command 113 replies according to the KIND character. A m_str업데이트가능여부 value of
    ''' "불가" makes loginToUpdateServer report no update even when stale files were found.
    ''' </summary>
    Public Shared m_str인증키 As String = ""
    Public Shared m_strG마켓인증키 As String = ""
    Public Shared m_str다나와인증키 As String = ""
    Public Shared m_str에누리인증키 As String = ""
    Public Shared m_str자체몰연동인증키 As String = ""
    Public Shared m_str업데이트가능여부 As String = ""
    ''' <summary>
    ''' Parallel lists rebuilt by getUpdateFileList: each clsRSGETFLIST entry that needs updating,
    ''' and its FSIZE at the same index. m_totalSizeUpdateFile holds their sum.
    ''' </summary>
    Public m_listUpdateFile As New ArrayList
    Public m_listUpdateFileSize As New ArrayList
    Public m_totalSizeUpdateFile As Long
    ''' <summary>
    ''' Index into clsPacket.m_listRSGETFLIST that setFileInfo reads. The scan loops set it before
    ''' each call and leave it at the last index they visited.
    ''' </summary>
    Public m_nCurrentIndex As Integer
    Public m_currFileInfo As New clsGETFILEINFO
    ''' <summary>
    ''' m_strTargetDir holds the installed files. m_strTargetUpdateDir is its Update subfolder,
    ''' where downloads wait until copyFileFromUpdateDir installs them. The two file paths are set
    ''' per entry by setFileInfo.
    ''' </summary>
    Public m_strTargetDir As String
    Public m_strTargetUpdateDir As String
    Public m_strTargetFile As String
    Public m_strTargetUpdateFile As String

    Public Const cMSG_로그인_못함 As String = "업데이트 서버에 로그인하지 못하였습니다."
    Public Const cMSG_버전정보_못구함 As String = "업데이트 서버로 부터 만상 버전정보를 구하지 못하였습니다."
    Public Const cMSG_업데이트_불가버전 As String = "업데이트 가능한 버전이 아닙니다."
    Public Const cMSG_업데이트버전_없음 As String = "사용 가능한 업데이트 버전이 없습니다."
    Public Const cMSG_업데이트_없음 As String = "사용 가능한 업데이트가 없습니다."
    Public Const cMSG_업데이트_있음 As String = "사용 가능한 업데이트가 있습니다."
    Public Const cMSG_다운로드_불가 As String = "지금은 업데이트 파일을 다운로드 할 수 없습니다."
    Public Const cMSG_잠시후_다시시도 As String = "잠시 후에 다시 시도하여 주십시오."

    ''' <summary>
    ''' Set on every exit path of loginToUpdateServer, failures included, so anything waiting on it
    ''' is released. It is created unsignalled and is never reset in this class.
    ''' </summary>
    Public Shared m_LoginDone As New System.Threading.ManualResetEvent(False)

    ''' <summary>
    ''' An empty or blank strTargetDir falls back to the application folder. The shared server file
    ''' list is cleared, so a new instance never sees entries from an earlier session.
    ''' </summary>
    Public Sub New(ByRef a_frmMain As frmMain, ByVal strTargetDir As String)
        m_dlgMain = a_frmMain
        Call setUpdate(Me)
        m_strTargetDir = strTargetDir
        If Trim(m_strTargetDir) = "" Then
            m_strTargetDir = Application.StartupPath
        End If
        m_strTargetUpdateDir = IO.Path.Combine(m_strTargetDir, "Update")
        Call clsPacket.m_listRSGETFLIST.Clear()
        Me.m_listUpdateFile.Clear()
        m_nCurrentIndex = 0
        m_strTargetFile = ""
        m_strTargetUpdateFile = ""
    End Sub

    ''' <summary>
    ''' Loads entry m_nCurrentIndex of the list into m_currFileInfo and sets both target paths. A
    ''' null list or an out-of-range index leaves only the reset info. An FNAME that resolves
    ''' outside either folder, for example "..\x.dll", blanks both paths and stops there.
    ''' </summary>
    Sub setFileInfo(ByRef listRSGETFLIST As ArrayList)
        Call m_currFileInfo.initData()
        If listRSGETFLIST Is Nothing Then
            Exit Sub
        End If
        If m_nCurrentIndex < 0 Or m_nCurrentIndex >= listRSGETFLIST.Count Then
            Exit Sub
        End If
        Dim rec As clsRSGETFLIST = CType(listRSGETFLIST.Item(m_nCurrentIndex), clsRSGETFLIST)
        Dim strTargetFile As String = IO.Path.Combine(m_strTargetDir, rec.FNAME)
        Dim strTargetUpdateFile As String = IO.Path.Combine(m_strTargetUpdateDir, rec.FNAME)
        If Not isPathInsideDir(m_strTargetDir, strTargetFile) Or Not isPathInsideDir(m_strTargetUpdateDir, strTargetUpdateFile) Then
            m_strTargetFile = ""
            m_strTargetUpdateFile = ""
            Exit Sub
        End If
        m_strTargetFile = strTargetFile
        m_strTargetUpdateFile = strTargetUpdateFile
        ' The first two characters of VERSION are a flag. "V" means the rest is a version number;
        ' any other flag means the rest is a file date. For example, "V 1.2.3" gives flag V,
        ' version 1.2.3 and an empty date.
        Dim strFlag As String = Trim(Mid(rec.VERSION, 1, 2)).ToUpper
        Dim strVersion As String = ""
        Dim strFDate As String = ""
        If strFlag = "V" Then
            strVersion = Trim(Mid(rec.VERSION, 3))
        Else
            strFDate = Trim(Mid(rec.VERSION, 3))
        End If
        With Me.m_currFileInfo
            .PName = rec.PNAME
            .strVersion = strVersion
            .FName = rec.FNAME
            .strFDate = strFDate
            .strFlag = strFlag
            .FSize = rec.FSIZE
        End With
    End Sub
    ''' <summary>
    ''' Resolves both paths to full form and tests the prefix without regard to case. A separator is
    ''' appended to the base so that "C:\App\Update2\f" does not pass for the base "C:\App\Update".
    ''' Any exception from GetFullPath, such as one raised by invalid characters, counts as outside.
    ''' </summary>
    Private Shared Function isPathInsideDir(ByVal strBaseDir As String, ByVal strPath As String) As Boolean
        Try
            Dim strBase As String = IO.Path.GetFullPath(strBaseDir).TrimEnd(IO.Path.DirectorySeparatorChar, IO.Path.AltDirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
            Dim strFull As String = IO.Path.GetFullPath(strPath)
            Return strFull.StartsWith(strBase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Compares dotted versions part by part and returns a negative, zero or positive result.
    ''' Missing parts count as "0", so "1.2" equals "1.2.0". Whole-number parts compare as numbers,
    ''' so "1.2" is less than "1.10" because 2 &lt; 10. When either part is not a whole number, the
    ''' two parts are compared ordinally as text. Nothing is treated as an empty string.
    ''' </summary>
    Friend Shared Function compareVersion(ByVal strA As String, ByVal strB As String) As Integer
        Dim a() As String = If(strA, "").Split("."c)
        Dim b() As String = If(strB, "").Split("."c)
        Dim i As Integer
        For i = 0 To Math.Max(a.Length, b.Length) - 1
            Dim sA As String = If(i < a.Length, Trim(a(i)), "0")
            Dim sB As String = If(i < b.Length, Trim(b(i)), "0")
            Dim nA As Long
            Dim nB As Long
            Dim nCmp As Integer
            If Long.TryParse(sA, nA) And Long.TryParse(sB, nB) Then
                nCmp = nA.CompareTo(nB)
            Else
                nCmp = String.CompareOrdinal(sA, sB)
            End If
            If nCmp <> 0 Then
                Return nCmp
            End If
        Next
        Return 0
    End Function
    ''' <summary>
    ''' Decides from m_currFileInfo and m_strTargetFile whether the local copy is stale. An empty
    ''' FName never needs updating, and a missing local file always does. For an existing file,
    ''' flags other than V and D never trigger an update.
    ''' </summary>
    Function needUpdateFile() As Boolean
        Dim bNeedUpdate As Boolean = False
        With Me.m_currFileInfo
            If Trim(.FName) = "" Then  'remove from list.
                Return False
            End If
            Dim strTargetFile As String
            strTargetFile = m_strTargetFile
            ' For this database file, the .org copy is tested instead of the live file. The same
            ' kind of .org copy is what copyFileFromUpdateDir writes next to the database.
            If Trim(.FName).ToLower = "기본자료r2.mdb" Then
                strTargetFile &= ".org"
            End If

            If System.IO.File.Exists(strTargetFile) Then
                Dim vInfo As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(strTargetFile)
                Dim dt As Date = System.IO.File.GetLastWriteTime(strTargetFile)

                ' The "u" format gives "yyyy-MM-dd HH:mm:ssZ". Dropping the Z leaves a string
                ' whose ordinal order matches time order, which the < tests against strFDate rely
                ' on, so the server date must use the same layout.
                Dim strFileDateTime As String = dt.ToString("u").Replace("Z", "")
                ' An entry that carries only a version is forced to V. Under V, strFDate is
                ' normally empty, so the date test is false and only the version decides. For
                ' example, an installed 1.2.0 against a server 1.3 gives compareVersion -1, so the
                ' file is updated.
                If .strFDate = "" And Not .strVersion = "" Then
                    .strFlag = "V"
                End If
                Select Case .strFlag
                    Case "V"
                        If compareVersion(vInfo.ProductVersion, .strVersion) < 0 Or strFileDateTime < .strFDate Then
                            bNeedUpdate = True
                        End If
                    Case "D"
                        If strFileDateTime < .strFDate Then
                            bNeedUpdate = True
                        End If
                End Select
            Else
                ' A file that is not present locally is always downloaded, whatever its flag.
                bNeedUpdate = True
            End If
        End With
        Return bNeedUpdate
    End Function
    ''' <summary>
    ''' Stops at the first server entry that needs updating, so it answers yes or no without
    ''' scanning the whole list; getUpdateFileList does the full scan. Afterwards, m_currFileInfo
    ''' and the target paths describe the last entry checked.
    ''' </summary>
    Public Function existUpdateFile() As Boolean
        Dim bExist As Boolean = False
        Dim fi As New clsGETFILEINFO
        m_nCurrentIndex = 0
        Dim i As Integer
        For i = 0 To clsPacket.m_listRSGETFLIST.Count - 1
            m_nCurrentIndex = i
            Call setFileInfo(clsPacket.m_listRSGETFLIST)
            bExist = Me.needUpdateFile()
            If bExist Then
                Exit For
            End If
        Next
        Return bExist
    End Function
    ''' <summary>
    ''' Rebuilds both lists from scratch and returns the summed FSIZE. For example, two stale
    ''' entries of 1000 and 2500 bytes return 3500 and leave two items in each list.
    ''' </summary>
    Public Function getUpdateFileList() As Long
        Dim bExist As Boolean = False
        Dim fi As New clsGETFILEINFO
        m_nCurrentIndex = 0
        Me.m_listUpdateFile.Clear()
        Dim totalSize As Long
        Me.m_totalSizeUpdateFile = 0
        Me.m_listUpdateFileSize.Clear()
        Dim i As Integer
        For i = 0 To clsPacket.m_listRSGETFLIST.Count - 1
            m_nCurrentIndex = i
            Call setFileInfo(clsPacket.m_listRSGETFLIST)
            bExist = Me.needUpdateFile()
            If bExist Then
                Me.m_listUpdateFile.Add(clsPacket.m_listRSGETFLIST.Item(i))
                Dim rsGetFList As clsRSGETFLIST = CType(clsPacket.m_listRSGETFLIST.Item(i), clsRSGETFLIST)
                Me.m_listUpdateFileSize.Add(rsGetFList.FSIZE)
                totalSize += rsGetFList.FSIZE
            End If
        Next
        Me.m_totalSizeUpdateFile = totalSize
        Return totalSize
    End Function
    ''' <summary>
    ''' Creates the Update folder when it is missing, so later GetFiles calls on it do not fail. Any
    ''' file counts, including a leftover .msupd.
    ''' </summary>
    Public Function existFileIntoUpdateDir() As Boolean
        Dim bExist As Boolean = False
        If Not System.IO.Directory.Exists(m_strTargetUpdateDir) Then
            System.IO.Directory.CreateDirectory(m_strTargetUpdateDir)
        End If
        Dim files As String() = System.IO.Directory.GetFiles(m_strTargetUpdateDir)
        If files.Length > 0 Then
            bExist = True
        End If
        Return bExist
    End Function
    ''' <summary>
    ''' Installs staged files. Files ending in .msupd are unfinished downloads and are deleted;
    ''' every other file is copied over its namesake in m_strTargetDir. Staged files are not removed
    ''' here; deleteFileFromUpdateDir does that afterwards.
    ''' </summary>
    Public Sub copyFileFromUpdateDir()
        Dim files As String() = System.IO.Directory.GetFiles(m_strTargetUpdateDir)
        If files.Length <= 0 Then
            Exit Sub
        End If
        Dim i As Integer
        For i = 0 To files.Length - 1
            If Trim(IO.Path.GetExtension(files(i))).ToLower = ".msupd" Then
                If System.IO.File.Exists(files(i)) Then
                    System.IO.File.Delete(files(i))
                End If
            ElseIf System.IO.File.Exists(files(i)) Then
                ' Repeats the copy until it succeeds or the user cancels. A target locked by the
                ' running program raises an error here. Cancel throws, which abandons the
                ' remaining files.
                Do
                    Try
                        ' The base database is also copied to a name with .org added, which is the
                        ' file needUpdateFile compares for that database.
                        If Trim(IO.Path.GetFileName(files(i))).ToLower = DatabaseManager.g_strDB명기본자료.ToLower & ".mdb" Then
                            System.IO.File.Copy(files(i), IO.Path.Combine(m_strTargetDir, IO.Path.GetFileName(files(i)) & ".org"), True)
                        End If
                        System.IO.File.Copy(files(i), IO.Path.Combine(m_strTargetDir, IO.Path.GetFileName(files(i))), True)
                    Catch ex As Exception
                        Dim nRet As MsgBoxResult = MsgBox(ex.Message & vbCrLf & "만상을 실행 중이면 종료한 후 계속하여 주십시오.", MsgBoxStyle.Question + MsgBoxStyle.RetryCancel)
                        If nRet <> MsgBoxResult.Retry Then
                            Throw New Exception("업데이트 설치 작업이 중단되었습니다.")
                        End If
                        m_dlgMain.Focus()
                        Continue Do
                    End Try
                    Exit Do
                Loop
            End If
        Next
    End Sub
    ''' <summary>
    ''' Empties the Update folder after installation, so existFileIntoUpdateDir finds nothing and
    ''' the same files are not installed again on the next run.
    ''' </summary>
    Public Sub deleteFileFromUpdateDir()
        Dim files As String() = System.IO.Directory.GetFiles(m_strTargetUpdateDir)
        If files.Length <= 0 Then
            Exit Sub
        End If
        Dim i As Integer
        For i = 0 To files.Length - 1
            If System.IO.File.Exists(files(i)) Then
                System.IO.File.Delete(files(i))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Reads the product version of TALBENEX.exe in the application folder, and falls back to
    ''' cls환경설정.getProductVersion when that file is missing or reports no version. Call it before
    ''' loginToUpdateServer: with an empty value, the first-character check there fails unless the
    ''' server version is also empty.
    ''' </summary>
    Public Sub getTargetMansangVersion()
        Dim strTargetManSangVersion As String = ""
        If strTargetManSangVersion = "" Then
            Dim strMainExeFile As String = IO.Path.Combine(Application.StartupPath, "TALBENEX.exe")
            If System.IO.File.Exists(strMainExeFile) Then
                Dim fvInfo As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(strMainExeFile)
                strTargetManSangVersion = fvInfo.ProductVersion
            End If
            If strTargetManSangVersion = "" Then
                strTargetManSangVersion = cls환경설정.getProductVersion()
            End If
        End If
        m_strTargetManSangVersion = strTargetManSangVersion
    End Sub
    ''' <summary>
    ''' Dispatches one received packet by its first byte, fills the matching response record in
    ''' state, and sets the shared done or error flag for that request. String fields are
    ''' fixed-width UTF-16 at two bytes per character, so a 32-character field takes 64 bytes.
    ''' </summary>
    Public Shared Sub doCommand(ByRef ms As System.IO.MemoryStream, ByRef state As clsStateObject)
        Dim command As Byte = CType(ms.ReadByte(), Byte)
        ' During a file download only command 98 is expected. Any other packet is treated as a
        ' lost chunk, and the chunk is requested again.
        If m_bWaitGetFile And Not command = 98 Then
            Call retryGetFileCommand(state)
            Exit Sub
        End If
        Select Case command
            Case 17
                Dim tmpBuffer() As Byte
                ' Len of a Byte is 1, so the buffer holds everything except the command byte and
                ' the last byte. That last byte is the result, read separately below.
                ReDim tmpBuffer(ms.Length - Len(command) - 2)
                ms.Read(tmpBuffer, 0, tmpBuffer.Length)
                Dim str As String = System.Text.Encoding.Unicode.GetString(tmpBuffer)
                With state.m_rsLogin
                    .USERID = Trim(Mid(str, 1, 16))
                    .RESULT = ms.ReadByte()
                    Select Case .RESULT
                        Case 1
                            m_dlgMain.addlog("업데이트 서버에 연결 완료.", True)
                            m_bLoginDone = True
                        Case 100, 200
                            m_bUpdateError = True
                        Case Else
                            m_bUpdateError = True
                    End Select
                End With
            ' The buffer holds everything after the command byte. The result sits at byte 64, just
            ' past the 32-character PNAME.
            Case 33
                Dim tmpBuffer() As Byte
                ReDim tmpBuffer(ms.Length - Len(command) - 1)
                ms.Read(tmpBuffer, 0, tmpBuffer.Length)
                Dim str As String = System.Text.Encoding.Unicode.GetString(tmpBuffer)
                With state.m_rsCanDown
                    .PNAME = Trim(Mid(str, 1, 32))
                    .RESULT = CType(tmpBuffer(64), Byte)
                    Select Case .RESULT
                        Case 1
                            m_bCanDown = True
                            m_bCanDownDone = True
                        Case Else
                            m_bUpdateError = True
                    End Select
                End With
            ' Layout: PNAME 32, FNAME 128 and VERSION 32 characters (192 characters, 384 bytes),
            ' then a result byte, then 4096 bytes of UTF-16 contents.
            Case 49
                Dim tmpBuffer() As Byte
                ReDim tmpBuffer(ms.Length - Len(command) - 1)
                Dim nPos As Integer = 0

                ms.Read(tmpBuffer, nPos, tmpBuffer.Length)
                Dim str As String = System.Text.Encoding.Unicode.GetString(tmpBuffer)
                With state.m_rsVerInfo
                    .PNAME = Trim(Mid(str, 1, 32))
                    .FNAME = Trim(Mid(str, 33, 128))
                    .VERSION = Trim(Mid(str, 161, 32))
                    nPos += 384
                    .RESULT = CType(tmpBuffer(nPos), Byte)
                    nPos += 1

                    Dim steamByteBuffer() As Byte = defProtocol.g_copyArray(tmpBuffer, nPos, 4096)
                    .CONTENTS = System.Text.Encoding.Unicode.GetString(steamByteBuffer)
                    Select Case .RESULT
                        Case 1
                            m_strSourceManSangVersion = .VERSION
                            m_strUpdateContents = .CONTENTS

                            m_dlgMain.addlog("버전정보 가져오기 수행 완료.", True)
                            m_bVerInfoDone = True
                            m_bValidVersion = True
                        Case 200
                            m_bUpdateError = True
                            m_bValidVersion = False
                        Case Else
                            m_bUpdateError = True
                            m_bValidVersion = False
                    End Select
                End With
            ' Each packet carries one file-list entry: PNAME, VERSION and FNAME (384 bytes), a
            ' result byte, then FSIZE as four little-endian bytes.
            Case 65
                Dim tmpBuffer() As Byte
                ReDim tmpBuffer(ms.Length - Len(command) - 1)
                Dim nPos As Integer = 0
                Dim n As Integer
                n = ms.Read(tmpBuffer, 0, tmpBuffer.Length)
                If n <= 0 Then
                    m_bUpdateError = True
                    Exit Sub
                End If

                Dim str As String = System.Text.Encoding.Unicode.GetString(tmpBuffer)
                With state.m_rsGetFList
                    .PNAME = Trim(Mid(str, 1, 32))
                    .VERSION = Trim(Mid(str, 33, 32))
                    .FNAME = Trim(Mid(str, 65, 128))
                    nPos += 384
                    .RESULT = CType(tmpBuffer(nPos), Byte)
                    Dim b1 As Byte = CType(tmpBuffer(nPos + 1), Byte)
                    Dim b2 As Byte = CType(tmpBuffer(nPos + 2), Byte)
                    Dim b3 As Byte = CType(tmpBuffer(nPos + 3), Byte)
                    Dim b4 As Byte = CType(tmpBuffer(nPos + 4), Byte)
                    ' Little-endian assembly: bytes 10 27 00 00 (b1 to b4) give 0x2710, which is
                    ' 10000.
                    .FSIZE = CInt(b4) << 24
                    .FSIZE += CInt(b3) << 16
                    .FSIZE += CInt(b2) << 8
                    .FSIZE += b1
                    ' Results 2 and 4 both carry an entry. Result 2 is answered with sub-command 4
                    ' to fetch the next entry; result 4 is answered with sub-command 8 and ends
                    ' the listing. Any other result is re-requested with sub-command 2 at most
                    ' twice, and the third failure sets the error flag.
                    Select Case .RESULT
                        Case 2, 4
                            Dim rec As New clsRSGETFLIST
                            rec.PNAME = .PNAME
                            rec.VERSION = .VERSION
                            rec.FNAME = .FNAME
                            rec.RESULT = .RESULT
                            rec.FSIZE = .FSIZE
                            clsPacket.m_listRSGETFLIST.Add(rec)
                    End Select
                    Select Case .RESULT
                        Case 2
                            ' The request fields come from the shared m_StateObject, not from this
                            ' reply.
                            With state.m_rqGetFList
                                .PNAME = m_StateObject.m_rqGetFList.PNAME
                                .VERSION = m_StateObject.m_rqGetFList.VERSION
                                .SUBCMD = 4
                            End With
                            clsPacket.Send(state.workSocket, state.RQGETFLIST2MemoryStream(), True)
                        Case 4
                            With state.m_rqGetFList
                                .PNAME = m_StateObject.m_rqGetFList.PNAME
                                .VERSION = m_StateObject.m_rqGetFList.VERSION
                                .SUBCMD = 8
                            End With
                            clsPacket.Send(state.workSocket, state.RQGETFLIST2MemoryStream(), True)
                            state.m_nRetryCount = 0
                            m_bGetFListDone = True
                        Case Else
                            'retry?
                            state.m_nRetryCount += 1
                            If state.m_nRetryCount < 3 Then
                                With state.m_rqGetFList
                                    .PNAME = m_StateObject.m_rqGetFList.PNAME
                                    .VERSION = m_StateObject.m_rqGetFList.VERSION
                                    .SUBCMD = 2
                                End With
                                clsPacket.Send(state.workSocket, state.RQGETFLIST2MemoryStream(), True)
                            Else
                                m_dlgMain.addlog("업데이트 목록 다운로드 중 오류가 발생되었습니다.", True)
                                state.m_nRetryCount = 0
                                m_bUpdateError = True
                            End If
                    End Select
                End With
            ' A chunk packet has a fixed size: 1 command byte, 384 header bytes, 1 result byte,
            ' 1048576 data bytes, then 4-byte SENTBYTES and CHECKSUM fields, 1048970 bytes in
            ' total. A packet of any other length is requested again.
            Case 98
                Dim tmpBuffer() As Byte
                ReDim tmpBuffer(ms.Length - Len(command) - 1)
                Dim nPos As Integer = 0

                ' Cleared on every chunk. In this class it is set only by retryGetFileCommand,
                ' when it gives up.
                clsPacket.m_getFileDone.Reset()
                With state.m_rsGetFile
                    Dim nLength As Integer = 385
                    nLength += 1048585
                    If ms.Length <> nLength Then
                        Call retryGetFileCommand(state)
                        Exit Sub
                    End If
                    ms.Read(tmpBuffer, nPos, tmpBuffer.Length)

                    Dim baHead() As Byte = defProtocol.g_copyArray(tmpBuffer, nPos, 384)
                    Dim str As String = System.Text.Encoding.Unicode.GetString(baHead)
                    .PNAME = Trim(Mid(str, 1, 32))
                    .VERSION = Trim(Mid(str, 33, 32))
                    .FNAME = Trim(Mid(str, 65, 128))
                    nPos += 384

                    .RESULT = CType(tmpBuffer(nPos), Byte)
                    nPos += 1
                    Select Case .RESULT
                        Case 2, 4
                            Dim bRet As Boolean = True
                            ' If the data cannot be copied into DATA, the result becomes 200,
                            ' which the next Select hands to retryGetFileCommand.
                            bRet = defProtocol.g_copyToArray(tmpBuffer, nPos, 1048576, .DATA, 0)
                            If Not bRet Then
                                .RESULT = 200
                                Exit Select
                            End If
                            nPos += 1048576

                            Dim b1 As Byte = CType(tmpBuffer(nPos), Byte)
                            Dim b2 As Byte = CType(tmpBuffer(nPos + 1), Byte)
                            Dim b3 As Byte = CType(tmpBuffer(nPos + 2), Byte)
                            Dim b4 As Byte = CType(tmpBuffer(nPos + 3), Byte)
                            .SENTBYTES = (CInt(b4) << 24) + (CInt(b3) << 16) + (CInt(b2) << 8) + b1
                            nPos += 4

                            b1 = CType(tmpBuffer(nPos), Byte)
                            b2 = CType(tmpBuffer(nPos + 1), Byte)
                            b3 = CType(tmpBuffer(nPos + 2), Byte)
                            b4 = CType(tmpBuffer(nPos + 3), Byte)
                            .CHECKSUM = (CInt(b4) << 24) + (CInt(b3) << 16) + (CInt(b2) << 8) + b1
                            nPos += 4

                            ' Only the first SENTBYTES of the 1048576-byte buffer are real data,
                            ' so a short final chunk writes just its own length.
                            ' m_nPositionGetFile keeps the running total against m_nSizeGetFile.
                            If Not m_fsGetFile Is Nothing Then
                                m_fsGetFile.Write(.DATA, 0, .SENTBYTES)
                                m_nPositionGetFile += .SENTBYTES
                                Dim nPercent As Integer = If(m_nSizeGetFile > 0, CType(m_nPositionGetFile / m_nSizeGetFile * 100, Integer), 100)
                                If nPercent > 100 Then
                                    nPercent = 100
                                End If
                            End If
                    End Select
                    ' Same handshake as the file list. Result 2 asks for the next chunk with
                    ' sub-command 4, and result 4 closes the transfer with sub-command 8 and marks
                    ' the download done.
                    Select Case .RESULT
                        Case 2
                            With state.m_rqGetFile
                                .PNAME = m_StateObject.m_rqGetFile.PNAME
                                .VERSION = m_StateObject.m_rqGetFile.VERSION
                                .FNAME = m_StateObject.m_rqGetFile.FNAME
                                .SubCommand = 4
                            End With
                            clsPacket.Send(state.workSocket, state.RQGETFILE2MemoryStream(), True)
                            clsPacket.m_getFileDone.Reset()
                        Case 4
                            With state.m_rqGetFile
                                .PNAME = m_StateObject.m_rqGetFile.PNAME
                                .VERSION = m_StateObject.m_rqGetFile.VERSION
                                .FNAME = m_StateObject.m_rqGetFile.FNAME
                                .SubCommand = 8
                            End With
                            clsPacket.Send(state.workSocket, state.RQGETFILE2MemoryStream(), True)
                            m_dlgMain.addlog("다운로드 완료.", True)
                            m_bGetFileDone = True
                        Case Else
                            Call retryGetFileCommand(state)
                    End Select
                End With
            ' Field columns in characters: PNAME 1-32, VERSION 33-64, BIZNO 65-80, COMPANY 81-112,
            ' KIND 113, AnoBlock 114-369, RESULT 370-625.
            Case 113
                Dim tmpBuffer() As Byte
                Dim nRead As Integer

                ReDim tmpBuffer(ms.Length - Len(command) - 1)
                nRead = ms.Read(tmpBuffer, 0, tmpBuffer.Length)
                Dim str As String = System.Text.Encoding.Unicode.GetString(tmpBuffer)
                With state.CheckAccountNoResponse
                    .PNAME = Trim(Mid(str, 1, 32))
                    .VERSION = Trim(Mid(str, 33, 32))
                    .BIZNO = Trim(Mid(str, 65, 16))
                    .COMPANY = Trim(Mid(str, 81, 32))
                    .KIND = Trim(Mid(str, 113, 1))
                    .AnoBlock = Trim(Mid(str, 114, 256))
                    .RESULT = Trim(Mid(str, 370, 256))

                    ' KIND selects which shared key receives RESULT. A KIND not listed here, such
                    ' as "5", only updates m_StateObject below.
                    Select Case .KIND
                        Case "0"    '만상
                            m_str인증키 = .RESULT
                        Case "1"    'G마켓
                            m_strG마켓인증키 = .RESULT
                        Case "2"    '다나와
                            m_str다나와인증키 = .RESULT
                        Case "3"    '에누리
                            m_str에누리인증키 = .RESULT
                        Case "4"    '자체몰연동
                            m_str자체몰연동인증키 = .RESULT
                        Case "6"    '업데이트 가능 여부
                            m_str업데이트가능여부 = .RESULT
                    End Select
                    m_StateObject.CheckAccountNoResponse.PNAME = .PNAME
                    m_StateObject.CheckAccountNoResponse.VERSION = .VERSION
                    m_StateObject.CheckAccountNoResponse.BIZNO = .BIZNO
                    m_StateObject.CheckAccountNoResponse.COMPANY = .COMPANY
                    m_StateObject.CheckAccountNoResponse.KIND = .KIND
                    m_StateObject.CheckAccountNoResponse.AnoBlock = .AnoBlock
                    m_StateObject.CheckAccountNoResponse.RESULT = .RESULT
                End With

                m_bCHKANODone = True
            ' Same header as command 113, followed by three 20-character date fields that start at
            ' columns 370, 390 and 410.
            Case 115
                Dim tmpBuffer() As Byte
                Dim nRead As Integer

                ReDim tmpBuffer(ms.Length - Len(command) - 1)
                nRead = ms.Read(tmpBuffer, 0, tmpBuffer.Length)
                Dim str As String = System.Text.Encoding.Unicode.GetString(tmpBuffer)
                With state.m_rsNetuseEDate
                    .PNAME = Trim(Mid(str, 1, 32))
                    .VERSION = Trim(Mid(str, 33, 32))
                    .BIZNO = Trim(Mid(str, 65, 16))
                    .COMPANY = Trim(Mid(str, 81, 32))
                    .KIND = Trim(Mid(str, 113, 1))
                    .AnoBlock = Trim(Mid(str, 114, 256))
                    .STR_DATE = Trim(Mid(str, 370, 20))
                    .CUR_DATE = Trim(Mid(str, 390, 20))
                    .END_DATE = Trim(Mid(str, 410, 20))

                    m_StateObject.m_rsNetuseEDate.PNAME = .PNAME
                    m_StateObject.m_rsNetuseEDate.VERSION = .VERSION
                    m_StateObject.m_rsNetuseEDate.BIZNO = .BIZNO
                    m_StateObject.m_rsNetuseEDate.COMPANY = .COMPANY
                    m_StateObject.m_rsNetuseEDate.KIND = .KIND
                    m_StateObject.m_rsNetuseEDate.AnoBlock = .AnoBlock
                    m_StateObject.m_rsNetuseEDate.STR_DATE = .STR_DATE
                    m_StateObject.m_rsNetuseEDate.CUR_DATE = .CUR_DATE
                    m_StateObject.m_rsNetuseEDate.END_DATE = .END_DATE
                End With

                m_bNETUSEEDATEDone = True
            ' Unknown commands are ignored, except during a download, when they count as a failed
            ' chunk.
            Case Else
                If m_bWaitGetFile Then
                    Call retryGetFileCommand(state)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Counts failures on state. While the socket is connected, failures 1 to 4 resend the current
    ''' file request with sub-command 2, and the fifth sends sub-command 8 and sets the error flags.
    ''' When disconnected, it only sets the error flags. Both give-up paths reset the count and set
    ''' m_getFileDone.
    ''' </summary>
    Private Shared Sub retryGetFileCommand(ByRef state As clsStateObject)
        With state.m_rsGetFile
            state.m_nRetryCount += 1
            If state.workSocket.Connected And state.m_nRetryCount < 5 Then
                With state.m_rqGetFile
                    .PNAME = m_StateObject.m_rqGetFile.PNAME
                    .VERSION = m_StateObject.m_rqGetFile.VERSION
                    .FNAME = m_StateObject.m_rqGetFile.FNAME
                    .SubCommand = 2
                End With
                clsPacket.Send(state.workSocket, state.RQGETFILE2MemoryStream(), True)
            ElseIf state.workSocket.Connected Then
                state.m_nRetryCount = 0
                With state.m_rqGetFile
                    .PNAME = m_StateObject.m_rqGetFile.PNAME
                    .VERSION = m_StateObject.m_rqGetFile.VERSION
                    .FNAME = m_StateObject.m_rqGetFile.FNAME
                    .SubCommand = 8
                End With
                clsPacket.Send(state.workSocket, state.RQGETFILE2MemoryStream(), True)
                m_getFileDone.Set()
                m_bUpdateError = True
                m_bGetFileError = True
            Else
                state.m_nRetryCount = 0
                m_getFileDone.Set()
                m_bGetFileError = True
                m_bUpdateError = True
            End If
        End With
    End Sub
    ''' <summary>
    ''' Downloads the current entry of upd into a file with .msupd appended to its staged name. On
    ''' success that file is renamed to the staged name; on error it is deleted. Returns False when
    ''' either error flag is set or when an exception is caught.
    ''' </summary>
    Public Function downloadFile(ByRef upd As clsUpdate) As Boolean
        Dim bOK As Boolean = False
        Try
            clsPacket.m_fsGetFile = New System.IO.FileStream(upd.m_strTargetUpdateFile & ".msupd", FileMode.Create, FileAccess.Write)
            If clsPacket.m_fsGetFile Is Nothing Then
                GoTo exit_function
            End If
            clsPacket.m_nSizeGetFile = upd.m_currFileInfo.FSize
            clsPacket.m_nPositionGetFile = 0

            Call doRQGETFILE(upd.m_currFileInfo.FName)
            m_dlgMain.Cursor = Cursors.WaitCursor
            ' Set only while waiting, so that doCommand treats any non-98 packet as a failed
            ' chunk.
            clsPacket.m_bWaitGetFile = True
            Call waitRQGETFILE()
            clsPacket.m_bWaitGetFile = False
            m_dlgMain.Cursor = Cursors.Default

            clsPacket.m_fsGetFile.Flush()
            clsPacket.m_fsGetFile.Close()
            clsPacket.m_fsGetFile = Nothing
            If clsPacket.m_bUpdateError Or clsPacket.m_bGetFileError Then
                System.IO.File.Delete(upd.m_strTargetUpdateFile & ".msupd")
            Else
                System.IO.File.Move(upd.m_strTargetUpdateFile & ".msupd", upd.m_strTargetUpdateFile)
                ' For date-flagged entries, the server date becomes the staged file's write time,
                ' replacing the time of the download.
                If upd.m_currFileInfo.strFlag = "D" Then
                    System.IO.File.SetLastWriteTime(upd.m_strTargetUpdateFile, Date.Parse(upd.m_currFileInfo.strFDate))
                End If
            End If
            bOK = True
            If clsPacket.m_bGetFileError Or clsPacket.m_bUpdateError Then
                bOK = False
            End If
        Catch se As SocketException
            bOK = False
            With se
                ' 10053, 10054 and 10061 are the Winsock codes for a connection aborted on this
                ' side, reset by the peer, and refused.
                Select Case .ErrorCode
                    Case 10053
                        If m_bViewErrorMsg Then
                            MsgBox("업데이트 서버에서 연결을 끊었습니다.", MsgBoxStyle.Critical)
                        End If
                    Case 10054
                        If m_bViewErrorMsg Then
                            MsgBox("서버에 위해 연결이 끊겼습니다.", MsgBoxStyle.Critical)
                        End If
                    Case 10061
                        If m_bViewErrorMsg Then
                            MsgBox("현재 업데이트 서버가 사용 가능한 상태가 아닙니다.", MsgBoxStyle.Critical)
                        End If
                    Case Else
                        If m_bViewErrorMsg Then
                            MsgBox("ERROR: " & .ErrorCode & vbCrLf & .ToString(), MsgBoxStyle.Critical)
                        End If
                End Select
            End With
            clsPacket.m_bUpdateError = True
        Catch ex As Exception
            bOK = False
            If m_bViewErrorMsg Then
                MsgBox(ex.ToString(), MsgBoxStyle.Critical)
            End If
            clsPacket.m_bUpdateError = True
        End Try
' Reached after normal completion, with the stream already closed and cleared, or after a caught
' exception, with the stream possibly still open.
exit_function:
        If Not clsPacket.m_fsGetFile Is Nothing Then
            clsPacket.m_fsGetFile.Flush()
            clsPacket.m_fsGetFile.Close()
        End If
        clsPacket.m_bWaitGetFile = False

        Return bOK
    End Function
    Public Sub disUpdateFileContents(ByVal upd As clsUpdate, ByVal nTotalBytes As Long)
        Dim strLastUpdateVersion As String = cls환경설정.getLastUpdateVersion()
        If strLastUpdateVersion = "" Then
            strLastUpdateVersion = m_strTargetManSangVersion
        End If
        m_dlgMain.addlog("------------------------------------------------------------------", True)
        m_dlgMain.addlog("최근 설치된 버전: " & strLastUpdateVersion, True)
        m_dlgMain.addlog("업데이트 버전: " & m_strSourceManSangVersion, True)
        m_dlgMain.addlog("업데이트 파일의 개수: " & upd.m_listUpdateFile.Count & "개" & "(" & defProtocol.g_toBytesString(nTotalBytes) & ")", True)
        m_dlgMain.addlog("------------------------------------------------------------------", True)
        m_dlgMain.addlog("업데이트 내용은 만상 웹사이트에서 공지사항을 참조하시기 바랍니다.", True)
    End Sub

    ''' <summary>
    ''' Runs the update check in this order: installs files staged by an earlier run (only when
    ''' bRunUpdate is set), then login, version info, the major-version match, download permission,
    ''' the file list, and finally the comparison with local files. Each step relies on the previous
    ''' reply. A failure or a no-update result leaves m_bUpdateError True, and every exit sets
    ''' m_LoginDone.
    ''' </summary>
    Public Sub loginToUpdateServer(ByRef upd As clsUpdate, Optional ByVal bRunUpdate As Boolean = True)
        Dim nTotalUpdateBytes As Long

        upd.m_listUpdateFile.Clear()

        If bRunUpdate And upd.existFileIntoUpdateDir() Then
            'copy file.
            upd.copyFileFromUpdateDir()
            upd.deleteFileFromUpdateDir()
        End If
        doRQLOGIN(bRunUpdate)
        waitRQLOGIN()
        ' The error flag was set by doCommand from the login reply. Here only focus is restored.
        If m_bUpdateError Then
            If m_bViewErrorMsg Then
                m_dlgMain.Focus()
            End If
            m_LoginDone.Set()
            Exit Sub
        End If

        doRQVERINFO()
        waitRQVERINFO()
        If m_bUpdateError Then
            If m_bViewErrorMsg Then
                MsgBox(cMSG_버전정보_못구함, MsgBoxStyle.Critical)
                m_dlgMain.Focus()
            End If
            m_dlgMain.addlog(cMSG_버전정보_못구함, True)
            m_LoginDone.Set()
            Exit Sub
        End If

        ' Only the first character of each version is compared. An installed 3.x against a server
        ' 4.x compares "3" with "4", so it is reported as having no update version.
        If Mid(m_strTargetManSangVersion, 1, 1) <> Mid(m_strSourceManSangVersion, 1, 1) Then
            m_bValidVersion = False
            If m_bViewErrorMsg Then
                MsgBox(cMSG_업데이트버전_없음, MsgBoxStyle.Information)
                m_dlgMain.Focus()
            End If
            m_bUpdateError = True
            m_LoginDone.Set()
            Exit Sub
        End If

        m_bValidVersion = True

        doRQCANDOWN()
        waitRQCANDOWN()
        If Not m_bCanDown Then
            m_bUpdateError = True
            m_LoginDone.Set()
            Exit Sub
        End If

        nTotalUpdateBytes = 0
        m_dlgMain.addlog("업데이트 검토 중...", True)
        doRQGETFLIST()
        waitRQGETFLIST()
        ' With no entries, or with no stale file below, the jump to exist still writes the summary
        ' log, which then reports no update.
        If m_listRSGETFLIST.Count <= 0 Then
            If m_bViewErrorMsg Then
                MsgBox(cMSG_업데이트_없음, MsgBoxStyle.Information)
                m_dlgMain.Focus()
            End If
            m_bUpdateError = True
            GoTo exist
        End If

        If upd.existUpdateFile() Then
            nTotalUpdateBytes = upd.getUpdateFileList()
        Else
            If m_bViewErrorMsg Then
                MsgBox(cMSG_업데이트_없음, MsgBoxStyle.Information)
                m_dlgMain.Focus()
            End If
            m_bUpdateError = True
            GoTo exist
        End If
exist:
        m_dlgMain.addlog("업데이트 검토 완료.", True)
        ' A "불가" value received from command 113 with KIND "6" suppresses the update even when
        ' stale files were found.
        If upd.m_listUpdateFile.Count <= 0 Or m_str업데이트가능여부 = "불가" Then
            m_dlgMain.addlog("업데이트 검토 결과 사용 가능한 업데이트가 없습니다.", True)
            m_bUpdateError = True
        Else
            m_dlgMain.addlog("업데이트 검토 결과 사용 가능한 업데이트가 있습니다.", True)
            Call disUpdateFileContents(upd, nTotalUpdateBytes)
        End If
        m_LoginDone.Set()
    End Sub
    ''' <summary>
    ''' Runs once per timer tick. Ticks 1 to 3 each send a logout request; tick 4 sets
    ''' clsPacket.m_sndDone and disposes the timer.
    ''' </summary>
    Private Shared Sub timerSend_Callback(ByVal state As Object)
        Dim stateInfo As tmStateObject = CType(state, tmStateObject)
        With stateInfo
            stateInfo.nCount += 1
            If stateInfo.nCount > 3 Then
                '종료
                clsPacket.m_sndDone.Set()
                .Timer.Dispose()
                .Timer = Nothing
            Else
                stateInfo.m_update.doRQLOGOUT(True)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Sends a single logout request with False, unlike the repeated sends with True made by
    ''' timerSend_Callback.
    ''' </summary>
    Public Sub logout()
        doRQLOGOUT(False)
    End Sub

End Class
