Imports System.Net.Sockets
Imports System.Threading

Public Class clsUpdate
    Inherits clsPacket


    ''' <summary>
    ''' Per-timer state for timerSend_Callback: nCount counts ticks, Timer lets the callback dispose
    ''' its own timer, and m_update is the instance whose doRQLOGOUT is called on each tick.
    ''' </summary>
    Class tmStateObject
        Public nCount As Integer = 0
        Public Timer As System.Threading.Timer
        Public m_sndDone As ManualResetEvent
        Public m_update As clsUpdate
    End Class

#Region "상수선언 영역"
    Public Const PNAME As String = "MANSANGR2"
#End Region

#Region "정적변수 영역"
    ''' <summary>
    ''' Kept shared because the shared doCommand and retry code must reach the form to post progress
    ''' bar updates and take back focus after message boxes.
    ''' </summary>
    Public Shared m_dlgMain As frmUpdate
    ''' <summary>
    ''' When False, every MsgBox in this class is skipped, but log lines and error flags are still
    ''' set as usual.
    ''' </summary>
    Public Shared m_bViewErrorMsg As Boolean = True
    ''' <summary>
    ''' Version of the installed program, filled by getTargetMansangVersion; loginToUpdateServer
    ''' compares its first character with m_strSourceManSangVersion.
    ''' </summary>
    Public Shared m_strTargetManSangVersion As String = ""
    ''' <summary>
    ''' Version reported by the server in the reply to cmd 49, stored only when that reply's RESULT
    ''' is OK_CODE.
    ''' </summary>
    Public Shared m_strSourceManSangVersion As String = ""

    ''' <summary>
    ''' These key strings are filled by the cmd 113 reply, and its KIND field picks which one: "0"
    ''' through "4" map to the five keys in the order declared here, and "6" maps to m_str업데이트가능여부.
    ''' </summary>
    Public Shared m_str인증키 As String = ""
    Public Shared m_strG마켓인증키 As String = ""
    Public Shared m_str다나와인증키 As String = ""
    Public Shared m_str에누리인증키 As String = ""
    Public Shared m_str자체몰연동인증키 As String = ""
    ''' <summary>
    ''' loginToUpdateServer compares this with "불가" to block an update even when files are listed.
    ''' </summary>
    Public Shared m_str업데이트가능여부 As String = ""

    ''' <summary>
    ''' Signalled on every exit path of loginToUpdateServer, both success and failure, so a thread
    ''' waiting on it is always released.
    ''' </summary>
    Public Shared m_LoginDone As New ManualResetEvent(False)

#End Region

#Region "인스턴스변수 영역"
    ''' <summary>
    ''' Entries from m_listRSGETFLIST that needUpdateFile accepted, filled by getUpdateFileList;
    ''' m_listUpdateFileSize holds their FSIZE values at the same indexes.
    ''' </summary>
    Public m_listUpdateFile As New ArrayList
    Public m_listUpdateFileSize As New ArrayList
    ''' <summary>
    ''' Sum of FSIZE over m_listUpdateFile, in bytes, as reported by the server.
    ''' </summary>
    Public m_totalSizeUpdateFile As Long

    ''' <summary>
    ''' Index into m_listRSGETFLIST that setFileInfo reads, so it must be set before each
    ''' setFileInfo call.
    ''' </summary>
    Public m_nCurrentIndex As Integer
    ''' <summary>
    ''' Details of the entry at m_nCurrentIndex; needUpdateFile and downloadFile read it after
    ''' setFileInfo has filled it.
    ''' </summary>
    Public m_currFileInfo As New clsGETFILEINFO
    Public m_strTargetDir As String
    Public m_strTargetUpdateDir As String
    ''' <summary>
    ''' Full paths of the current entry in the program folder and in the Update folder; both are set
    ''' to "" when the server's file name resolves outside those folders.
    ''' </summary>
    Public m_strTargetFile As String
    Public m_strTargetUpdateFile As String


#End Region

    Public Const cMSG_로그인_못함 As String = "업데이트 서버에 로그인하지 못하였습니다."
    Public Const cMSG_버전정보_못구함 As String = "업데이트 서버로 부터 만상 버전정보를 구하지 못하였습니다."
    Public Const cMSG_업데이트_불가버전 As String = "업데이트 가능한 버전이 아닙니다."
    Public Const cMSG_업데이트버전_없음 As String = "사용 가능한 업데이트 버전이 없습니다."
    Public Const cMSG_업데이트_없음 As String = "사용 가능한 업데이트가 없습니다."
    Public Const cMSG_업데이트_있음 As String = "사용 가능한 업데이트가 있습니다."
    Public Const cMSG_다운로드_불가 As String = "지금은 업데이트 파일을 다운로드 할 수 없습니다."
    Public Const cMSG_잠시후_다시시도 As String = "잠시 후에 다시 시도하여 주십시오."


    ''' <summary>
    ''' Sets up the target and Update folders and clears the shared file list, so file lists from an
    ''' earlier instance are not reused.
    ''' </summary>
    Sub New(ByRef a_frmMain As frmUpdate, ByVal strTargetDir As String)
        MyBase.New()
        m_dlgMain = a_frmMain

        Call setUpdate(Me)

        m_strTargetDir = strTargetDir
        ' An empty or blank folder argument falls back to the executable's folder.
        If Trim(m_strTargetDir) = "" Then
            m_strTargetDir = Application.StartupPath
        End If
        ' Downloads land in this subfolder first and are copied over the program files only by
        ' copyFileFromUpdateDir, on a later login.
        m_strTargetUpdateDir = System.IO.Path.Combine(m_strTargetDir, "Update")

        m_listRSGETFLIST.Clear()
        m_listUpdateFile.Clear()

        m_nCurrentIndex = 0
        m_strTargetFile = ""
        m_strTargetUpdateFile = ""

    End Sub

    ''' <summary>
    ''' Fills m_currFileInfo and the two target paths from the list entry at m_nCurrentIndex; an
    ''' out-of-range index or a null list leaves m_currFileInfo freshly initialised, so
    ''' needUpdateFile then returns False.
    ''' </summary>
    Sub setFileInfo(ByRef listRSGETFLIST As ArrayList)
        m_currFileInfo.initData()
        If listRSGETFLIST Is Nothing Then Exit Sub
        If m_nCurrentIndex < 0 Or m_nCurrentIndex >= listRSGETFLIST.Count Then Exit Sub

        Dim getList As clsRSGETFLIST = CType(listRSGETFLIST.Item(m_nCurrentIndex), clsRSGETFLIST)
        m_strTargetFile = System.IO.Path.Combine(m_strTargetDir, getList.FNAME)
        m_strTargetUpdateFile = System.IO.Path.Combine(m_strTargetUpdateDir, getList.FNAME)

        ' Rejects server file names such as "..\x.dll" that would resolve outside either folder,
        ' so a download can't write elsewhere.
        If Not isPathInsideDir(m_strTargetDir, m_strTargetFile) _
            Or Not isPathInsideDir(m_strTargetUpdateDir, m_strTargetUpdateFile) Then
            m_strTargetFile = ""
            m_strTargetUpdateFile = ""
            Exit Sub
        End If

        ' The first two characters of VERSION choose the field kind: "V 1.2.3" gives flag "V" and
        ' version "1.2.3"; any other prefix, such as "D ", puts the remainder into strFDate and
        ' keeps that prefix as the flag.
        Dim strTemp As String = Microsoft.VisualBasic.Trim$(Microsoft.VisualBasic.Mid$(getList.VERSION, 1, 2)).ToUpper
        Dim strVersion As String = ""
        Dim strDate As String = ""

        If strTemp = "V" Then
            strVersion = Trim(Mid(getList.VERSION, 3))
        Else
            strDate = Trim(Mid(getList.VERSION, 3))
        End If

        With m_currFileInfo
            .PName = getList.PNAME
            .strVersion = strVersion
            .FName = getList.FNAME
            .strFDate = strDate
            .strFlag = strTemp
            .FSize = getList.FSIZE
        End With
    End Sub

    ''' <summary>
    ''' True only when strPath's full form starts with strDir's full form plus a separator; the
    ''' added separator stops "C:\App2\x" from matching the base "C:\App". Paths that GetFullPath
    ''' can't resolve return False.
    ''' </summary>
    Private Shared Function isPathInsideDir(ByVal strDir As String, ByVal strPath As String) As Boolean
        Try
            Dim strBase As String = System.IO.Path.GetFullPath(strDir).TrimEnd(System.IO.Path.DirectorySeparatorChar) & System.IO.Path.DirectorySeparatorChar
            Dim strFull As String = System.IO.Path.GetFullPath(strPath)
            Return strFull.StartsWith(strBase, StringComparison.OrdinalIgnoreCase)
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Compares dot-separated versions part by part and returns a negative, zero or positive value.
    ''' Numeric parts compare as numbers, so "1.2" is less than "1.10" because 2 &lt; 10. A missing
    ''' part counts as "0", so "1.2" equals "1.2.0". If either part is not a number, the pair is
    ''' compared as ordinal strings.
    ''' </summary>
    Private Shared Function compareVersion(ByVal strA As String, ByVal strB As String) As Integer
        Dim a() As String = If(strA, "").Split("."c)
        Dim b() As String = If(strB, "").Split("."c)
        For i As Integer = 0 To Math.Max(a.Length, b.Length) - 1
            Dim sA As String = If(i < a.Length, Trim(a(i)), "0")
            Dim sB As String = If(i < b.Length, Trim(b(i)), "0")
            Dim nA, nB As Long
            Dim nCmp As Integer
            If Long.TryParse(sA, nA) And Long.TryParse(sB, nB) Then
                nCmp = nA.CompareTo(nB)
            Else
                nCmp = String.CompareOrdinal(sA, sB)
            End If
            If nCmp <> 0 Then Return nCmp
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Decides whether the current entry must be downloaded. A missing local file always needs it.
    ''' Flag "V" needs it when the file's product version is lower, or its date is older; flag "D"
    ''' checks the date only; any other flag gives False.
    ''' </summary>
    Function needUpdateFile() As Boolean
        Dim bFlag As Boolean = False

        With m_currFileInfo
            If Trim(.FName) = "" Then Return False

            Dim ff As String = m_strTargetFile

            ' For the base data file, the ".org" copy that copyFileFromUpdateDir keeps is checked
            ' instead of the live database, whose write time changes as it is used.
            If Trim(.FName).ToLower = "기본자료r2.mdb" Then
                ff = ff & ".org"
            End If

            If System.IO.File.Exists(ff) Then
                Dim fi As FileVersionInfo = FileVersionInfo.GetVersionInfo(ff)
                Dim dateLastWrite As DateTime = System.IO.File.GetLastWriteTime(ff)

                ' The "u" format without its trailing Z gives "yyyy-MM-dd HH:mm:ss", so the string
                ' comparisons below order dates correctly only if strFDate uses the same layout.
                Dim strTargetFileDate As String = dateLastWrite.ToString("u").Replace("Z", "")
                ' An entry with a version but no date is treated as a version entry even if its
                ' prefix was not "V".
                If .strFDate = "" And .strVersion <> "" Then .strFlag = "V"
                Select Case .strFlag
                    Case "V"
                        If compareVersion(fi.ProductVersion, .strVersion) < 0 _
                            Or strTargetFileDate < .strFDate Then
                            bFlag = True
                        End If
                    Case "D"
                        If strTargetFileDate < .strFDate Then
                            bFlag = True
                        End If


                End Select
            Else
                bFlag = True
            End If

        End With

        Return bFlag
    End Function

    ''' <summary>
    ''' Stops at the first entry that needs updating, which leaves m_nCurrentIndex and
    ''' m_currFileInfo pointing at that entry; it returns False for an empty list.
    ''' </summary>
    Function existUpdateFile() As Boolean
        Dim bFlag As Boolean = False
        Dim cur As New clsGETFILEINFO

        m_nCurrentIndex = 0
        Dim i As Integer
        For i = 0 To m_listRSGETFLIST.Count - 1
            m_nCurrentIndex = i
            setFileInfo(m_listRSGETFLIST)
            bFlag = needUpdateFile()

            If bFlag = True Then
                Exit For
            End If
        Next i

        Return bFlag
    End Function

    ''' <summary>
    ''' Rebuilds m_listUpdateFile and the size list from every entry that needs updating and returns
    ''' their total size. Example: two entries needing updates with FSIZE 1000 and 2500 return 3500.
    ''' Afterwards m_currFileInfo holds the last entry in the list, whether or not that entry needed
    ''' updating.
    ''' </summary>
    Function getUpdateFileList() As Long
        Dim bFlag As Boolean = False
        Dim cur As New clsGETFILEINFO

        Dim fileLen As Long
        m_nCurrentIndex = 0
        m_listUpdateFile.Clear()
        m_totalSizeUpdateFile = 0

        m_listUpdateFileSize.Clear()


        Dim i As Integer
        For i = 0 To m_listRSGETFLIST.Count - 1
            m_nCurrentIndex = i
            setFileInfo(m_listRSGETFLIST)
            bFlag = needUpdateFile()

            If bFlag = True Then
                m_listUpdateFile.Add(m_listRSGETFLIST.Item(i))
                Dim tblRSGETFLIST As clsRSGETFLIST = CType(m_listRSGETFLIST(i), clsRSGETFLIST)
                m_listUpdateFileSize.Add(tblRSGETFLIST.FSIZE)
                fileLen += tblRSGETFLIST.FSIZE
            End If
        Next i

        m_totalSizeUpdateFile = fileLen

        getUpdateFileList = fileLen
    End Function

    ''' <summary>
    ''' Creates the Update folder if it is missing, then reports whether it holds any file,
    ''' including leftover ".msupd" files.
    ''' </summary>
    Function existFileIntoUpdateDir() As Boolean
        Dim bFlag As Boolean = False

        If Not System.IO.Directory.Exists(m_strTargetUpdateDir) Then
            System.IO.Directory.CreateDirectory(m_strTargetUpdateDir)
        End If

        Dim aryFiles() As String = System.IO.Directory.GetFiles(m_strTargetUpdateDir)
        If aryFiles.Length > 0 Then
            bFlag = True
        End If

        Return bFlag
    End Function

    ''' <summary>
    ''' Installs files left in the Update folder by an earlier download. Unfinished ".msupd" files
    ''' are deleted. Every other file is copied over the program folder, and a file matching the
    ''' base database name also gets a ".org" copy that needUpdateFile checks later.
    ''' </summary>
    Sub copyFileFromUpdateDir()
        Dim aryFiles() As String = System.IO.Directory.GetFiles(m_strTargetUpdateDir)

        If aryFiles.Length <= 0 Then Exit Sub

        Dim i As Integer
        For i = 0 To aryFiles.Length - 1
            If Trim(System.IO.Path.GetExtension(aryFiles(i))).ToLower = ".msupd" Then
                If System.IO.File.Exists(aryFiles(i)) Then
                    System.IO.File.Delete(aryFiles(i))
                End If
            Else
                If System.IO.File.Exists(aryFiles(i)) Then
                    ' A failed copy, for example while the program holds the file open, asks the
                    ' user to retry or cancel. Cancel throws, which stops the remaining files.
                    Do While True
                        Try
                            If Trim(System.IO.Path.GetFileName(aryFiles(i))).ToLower = (DatabaseManager.g_strDB명기본자료.ToLower & ".mdb") Then
                                System.IO.File.Copy(aryFiles(i), System.IO.Path.Combine(m_strTargetDir, System.IO.Path.GetFileName(aryFiles(i)) & ".org"), True)
                            End If

                            System.IO.File.Copy(aryFiles(i), System.IO.Path.Combine(m_strTargetDir, System.IO.Path.GetFileName(aryFiles(i))), True)

                        Catch exp As Exception
                            Dim rtnDlg As MsgBoxResult
                            rtnDlg = MsgBox(exp.Message & vbCrLf _
                                & "만상을 실행 중이면 종료한 후 계속하여 주십시오.", MsgBoxStyle.RetryCancel Or MsgBoxStyle.Question)
                            If rtnDlg <> MsgBoxResult.Retry Then
                                Throw New Exception("업데이트 설치 작업이 중단되었습니다.")
                            End If
                            m_dlgMain.Focus()
                            Continue Do
                        End Try
                        Exit Do
                    Loop

                End If
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Called right after copyFileFromUpdateDir, so copied files are not installed again at the
    ''' next login.
    ''' </summary>
    Sub deleteFileFromUpdateDir()
        Dim aryFiles() As String = System.IO.Directory.GetFiles(m_strTargetUpdateDir)

        If aryFiles.Length <= 0 Then Exit Sub

        Dim i As Integer
        For i = 0 To aryFiles.Length - 1
            If System.IO.File.Exists(aryFiles(i)) Then
                System.IO.File.Delete(aryFiles(i))
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Takes the product version of TALBENEX.exe next to this executable. If that file is missing
    ''' or has no version, the version from cls환경설정 is used instead.
    ''' </summary>
    Sub getTargetMansangVersion()

        Dim strVer As String = ""
        If strVer = "" Then
            Dim strPathManSangSetup As String = System.IO.Path.Combine(Application.StartupPath, "TALBENEX.exe")
            If System.IO.File.Exists(strPathManSangSetup) Then
                strVer = FileVersionInfo.GetVersionInfo(strPathManSangSetup).ProductVersion
            End If

            If strVer = "" Then
                strVer = cls환경설정.getProductVersion()
            End If
        End If

        m_strTargetManSangVersion = strVer
    End Sub

    ''' <summary>
    ''' Handles a bad or unexpected reply while a file chunk is awaited. The first four failures
    ''' resend the request with sub-command 2. The fifth, while still connected, sends sub-command
    ''' 8, resets the count and marks the download failed. A dropped socket fails at once. Both
    ''' failure paths set m_getFileDone so the waiting downloader wakes.
    ''' </summary>
    Private Shared Sub retryGetFileCommand(ByRef state As clsStateObject)
        Dim rsGetFile As clsRSGETFILE = state.m_rsGetFile
        With rsGetFile
            state.m_nRetryCount += 1
            If state.workSocket.Connected And state.m_nRetryCount < 5 Then
                With state.m_rqGetFile
                    .PNAME = m_StateObject.m_rqGetFile.PNAME
                    .VERSION = m_StateObject.m_rqGetFile.VERSION
                    .FNAME = m_StateObject.m_rqGetFile.FNAME
                    .SubCommand = 2
                End With
                Send(state.workSocket, state.RQGETFILE2MemoryStream, True)
            ElseIf state.workSocket.Connected Then
                state.m_nRetryCount = 0

                With state.m_rqGetFile
                    .PNAME = m_StateObject.m_rqGetFile.PNAME
                    .VERSION = m_StateObject.m_rqGetFile.VERSION
                    .FNAME = m_StateObject.m_rqGetFile.FNAME
                    .SubCommand = 8
                End With
                Send(state.workSocket, state.RQGETFILE2MemoryStream, True)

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
    ''' Dispatches one server reply by its first byte and fills the matching response object in
    ''' state. Most replies only set a shared done flag or m_bUpdateError for the waiting do/wait
    ''' calls. The file list and file download replies also send the next request from here, so
    ''' those transfers proceed reply by reply.
    ''' </summary>
    Shared Sub doCommand(ByRef ms As System.IO.MemoryStream, ByRef state As clsStateObject)
        Dim cmd As Byte = ms.ReadByte()
        Dim buffText As Byte()

        ' During a download, any reply other than a file chunk counts as a failed chunk.
        If m_bWaitGetFile And cmd <> 98 Then
            retryGetFileCommand(state)
            Exit Sub
        End If

        Select Case cmd
            Case 17
                ' The buffer leaves out the command byte and the last byte, which ReadByte then
                ' takes as RESULT; the text before it is UTF-16, so USERID is its first 16
                ' characters (32 bytes).
                ReDim buffText(ms.Length - 1 - 2)
                ms.Read(buffText, 0, buffText.Length)
                Dim src As String = System.Text.Encoding.Unicode.GetString(buffText)
                With state.m_rsLogin
                    .USERID = Trim(Mid(src, 1, 16))
                    .RESULT = ms.ReadByte()

                    Select Case .RESULT
                        Case RESULT_CODE.OK_CODE
                            frmUpdate.addlog("업데이트 서버에 연결 완료.", True)
                            m_bLoginDone = True
                        Case RESULT_CODE.INVALID_CODE, RESULT_CODE.ERROR_CODE
                            m_bUpdateError = True
                        Case Else
                            m_bUpdateError = True
                    End Select
                End With

            Case 33
                ReDim buffText(ms.Length - 1 - 1)
                ms.Read(buffText, 0, buffText.Length)
                Dim src As String = System.Text.Encoding.Unicode.GetString(buffText)
                With state.m_rsCanDown
                    .PNAME = Trim(Mid(src, 1, 32))
                    ' Byte 64 of the text is the first byte after the 32-character PNAME, since
                    ' each UTF-16 character takes two bytes.
                    .RESULT = buffText(64)
                    Select Case .RESULT
                        Case RESULT_CODE.OK_CODE
                            m_bCanDown = True
                            m_bCanDownDone = True
                        Case Else
                            m_bUpdateError = True
                    End Select
                End With

            Case 49
                ReDim buffText(ms.Length - 1 - 1)
                Dim buffOffset As Integer = 0

                ms.Read(buffText, buffOffset, buffText.Length)
                Dim src As String = System.Text.Encoding.Unicode.GetString(buffText)
                With state.m_rsVerInfo
                    .PNAME = Trim(Mid(src, 1, 32))
                    .FNAME = Trim(Mid(src, 33, 128))
                    .VERSION = Trim(Mid(src, 161, 32))

                    ' After 32 + 128 + 32 characters, or 384 bytes, comes one RESULT byte and then
                    ' 2048 characters (4096 bytes) of CONTENTS.
                    buffOffset += (32 + 128 + 32) * 2
                    .RESULT = buffText(buffOffset)
                    buffOffset += 1

                    .CONTENTS = System.Text.Encoding.Unicode.GetString(defProtocol.g_copyArray(buffText, buffOffset, 2048 * 2))

                    Select Case .RESULT
                        Case RESULT_CODE.OK_CODE
                            m_strSourceManSangVersion = .VERSION
                            m_strUpdateContents = .CONTENTS

                            frmUpdate.addlog("버전정보 가져오기 수행 완료.", True)
                            m_bVerInfoDone = True
                            m_bValidVersion = True
                        Case RESULT_CODE.ERROR_CODE
                            m_bUpdateError = True
                            m_bValidVersion = False
                        Case Else
                            m_bUpdateError = True
                            m_bValidVersion = False
                    End Select
                End With

            Case 65
                ReDim buffText(ms.Length - 1 - 1)
                Dim buffOffset As Integer = 0
                Dim readCnt As Integer = ms.Read(buffText, 0, buffText.Length)
                ' An empty body cannot hold an entry and is treated as an update error.
                If readCnt <= 0 Then
                    m_bUpdateError = True
                    Exit Select
                End If

                Dim src As String = System.Text.Encoding.Unicode.GetString(buffText)
                With state.m_rsGetFList
                    .PNAME = Trim(Mid(src, 1, 32))
                    .VERSION = Trim(Mid(src, 33, 32))
                    .FNAME = Trim(Mid(src, 65, 128))

                    buffOffset += (32 + 32 + 128) * 2
                    .RESULT = buffText(buffOffset)
                    Dim b1, b2, b3, b4 As Byte
                    b1 = buffText(buffOffset + 1)
                    b2 = buffText(buffOffset + 2)
                    b3 = buffText(buffOffset + 3)
                    b4 = buffText(buffOffset + 4)
                    ' The four bytes after RESULT are FSIZE in little-endian order: for example,
                    ' bytes 16, 39, 0, 0 give 39 * 256 + 16 = 10000.
                    .FSIZE = CInt(b4) << 24
                    .FSIZE += CInt(b3) << 16
                    .FSIZE += CInt(b2) << 8
                    .FSIZE += CInt(b1)

                    ' Both CONT_CODE and DONE_CODE carry an entry, so a copy is added to the
                    ' shared list before the next request is chosen below.
                    Select Case .RESULT
                        Case RESULT_CODE.CONT_CODE, RESULT_CODE.DONE_CODE
                            Dim rqList As New clsRSGETFLIST

                            With rqList
                                .PNAME = state.m_rsGetFList.PNAME
                                .VERSION = state.m_rsGetFList.VERSION
                                .FNAME = state.m_rsGetFList.FNAME
                                .RESULT = state.m_rsGetFList.RESULT
                                .FSIZE = state.m_rsGetFList.FSIZE
                            End With

                            m_listRSGETFLIST.Add(rqList)
                    End Select

                    ' CONT_CODE asks for the next entry with sub-command 4. DONE_CODE sends
                    ' sub-command 8 and ends the list. Any other result re-requests with
                    ' sub-command 2, up to two retries, then gives up with an error.
                    Select Case .RESULT
                        Case RESULT_CODE.CONT_CODE
                            With state.m_rqGetFList
                                .PNAME = m_StateObject.m_rqGetFList.PNAME
                                .VERSION = m_StateObject.m_rqGetFList.VERSION
                                .SUBCMD = 4
                            End With
                            Send(state.workSocket, state.RQGETFLIST2MemoryStream, True)

                        Case RESULT_CODE.DONE_CODE
                            With state.m_rqGetFList
                                .PNAME = m_StateObject.m_rqGetFList.PNAME
                                .VERSION = m_StateObject.m_rqGetFList.VERSION
                                .SUBCMD = 8
                            End With
                            Send(state.workSocket, state.RQGETFLIST2MemoryStream, True)
                            state.m_nRetryCount = 0
                            m_bGetFListDone = True

                        Case Else
                            state.m_nRetryCount += 1
                            If state.m_nRetryCount < 3 Then
                                With state.m_rqGetFList
                                    .PNAME = m_StateObject.m_rqGetFList.PNAME
                                    .VERSION = m_StateObject.m_rqGetFList.VERSION
                                    .SUBCMD = 2
                                End With
                                Send(state.workSocket, state.RQGETFLIST2MemoryStream, True)
                            Else
                                frmUpdate.addlog("업데이트 목록 다운로드 중 오류가 발생되었습니다.", True)
                                state.m_nRetryCount = 0
                                m_bUpdateError = True
                            End If
                    End Select
                End With

            Case 98
                ReDim buffText(ms.Length - 1 - 1)
                Dim buffOffset As Integer
                buffOffset = 0

                ' Cleared here and on each CONT_CODE so the downloader keeps waiting until
                ' DONE_CODE or retryGetFileCommand ends the transfer.
                m_getFileDone.Reset()

                With state.m_rsGetFile
                    ' The reply must have exactly the length the reads below expect: command byte,
                    ' 384 bytes of names, one RESULT byte, 1048576 bytes of DATA, then the 4-byte
                    ' SENTBYTES and CHECKSUM. Any other length is retried.
                    Dim minBytes As Integer = 385
                    minBytes = minBytes + 1048585

                    If ms.Length <> minBytes Then
                        retryGetFileCommand(state)
                        Exit Sub
                    End If
                    ms.Read(buffText, buffOffset, buffText.Length)

                    Dim src As String = System.Text.Encoding.Unicode.GetString(defProtocol.g_copyArray(buffText, buffOffset, (32 + 32 + 128) * 2))
                    .PNAME = Trim(Mid(src, 1, 32))
                    .VERSION = Trim(Mid(src, 33, 32))
                    .FNAME = Trim(Mid(src, 65, 128))

                    buffOffset += (32 + 32 + 128) * 2
                    .RESULT = buffText(buffOffset)
                    buffOffset += 1

                    Select Case .RESULT
                        Case RESULT_CODE.CONT_CODE, RESULT_CODE.DONE_CODE
                            Dim bRtn As Boolean = True
                            ' A failed copy into DATA turns the result into ERROR_CODE, so the
                            ' second Select below sends it to retryGetFileCommand.
                            bRtn = defProtocol.g_copyToArray(buffText, buffOffset, 1048576, .DATA, 0)

                            If Not bRtn Then
                                .RESULT = RESULT_CODE.ERROR_CODE
                                Exit Select
                            End If

                            buffOffset += 1048576
                            Dim b1, b2, b3, b4 As Byte
                            b1 = buffText(buffOffset)
                            b2 = buffText(buffOffset + 1)
                            b3 = buffText(buffOffset + 2)
                            b4 = buffText(buffOffset + 3)
                            ' SENTBYTES and CHECKSUM are read in the same little-endian order as
                            ' FSIZE; only the first SENTBYTES bytes of DATA are written to the
                            ' file.
                            .SENTBYTES = ((CInt(b4) << 24) + (CInt(b3) << 16) _
                                + (CInt(b2) << 8) + CInt(b1))
                            buffOffset += 4
                            b1 = buffText(buffOffset)
                            b2 = buffText(buffOffset + 1)
                            b3 = buffText(buffOffset + 2)
                            b4 = buffText(buffOffset + 3)
                            .CHECKSUM = ((CInt(b4) << 24) + (CInt(b3) << 16) _
                                + (CInt(b2) << 8) + CInt(b1))

                            buffOffset += 4

                            If m_fsGetFile IsNot Nothing Then
                                m_fsGetFile.Write(.DATA, 0, .SENTBYTES)
                                m_nPositionGetFile += .SENTBYTES

                                Dim nPercent As Integer
                                ' Progress is the running total over the expected size: 524288 of
                                ' 1048576 gives 50. A size of zero shows 100, and a total past the
                                ' size is capped at 100.
                                nPercent = If(m_nSizeGetFile > 0, CInt(CDbl(m_nPositionGetFile) / CDbl(m_nSizeGetFile) * 100), 100)
                                If nPercent > 100 Then nPercent = 100

                                ' The progress bar is set through BeginInvoke, so the change runs
                                ' on the form's thread.
                                m_dlgMain.BeginInvoke(Sub() m_dlgMain.pb1.Value = nPercent)
                            End If


                    End Select


                    ' CONT_CODE asks for the next chunk with sub-command 4. DONE_CODE sends
                    ' sub-command 8, resets the progress bar and sets m_bGetFileDone. Any other
                    ' result goes through the retry path.
                    Select Case .RESULT
                        Case RESULT_CODE.CONT_CODE
                            With state.m_rqGetFile
                                .PNAME = m_StateObject.m_rqGetFile.PNAME
                                .VERSION = m_StateObject.m_rqGetFile.VERSION
                                .FNAME = m_StateObject.m_rqGetFile.FNAME
                                .SubCommand = 4
                            End With
                            Send(state.workSocket, state.RQGETFILE2MemoryStream, True)
                            m_getFileDone.Reset()
                        Case RESULT_CODE.DONE_CODE
                            With state.m_rqGetFile
                                .PNAME = m_StateObject.m_rqGetFile.PNAME
                                .VERSION = m_StateObject.m_rqGetFile.VERSION
                                .FNAME = m_StateObject.m_rqGetFile.FNAME
                                .SubCommand = 8
                            End With
                            Send(state.workSocket, state.RQGETFILE2MemoryStream, True)

                            frmUpdate.addlog("다운로드 완료.", True)
                            m_dlgMain.BeginInvoke(Sub() m_dlgMain.pb1.Value = 0)

                            m_bGetFileDone = True
                        Case Else
                            retryGetFileCommand(state)
                    End Select
                End With


            ' The KIND field picks which shared key string receives RESULT; the whole reply is
            ' also copied into the shared state object. m_bCHKANODone is set whatever KIND holds.
            Case 113
                ReDim buffText(ms.Length - 1 - 1)
                Dim readCnt As Integer = ms.Read(buffText, 0, buffText.Length)

                Dim src As String = System.Text.Encoding.Unicode.GetString(buffText)
                Dim strKind As String
                With state.CheckAccountNoResponse
                    .PNAME = Trim(Mid(src, 1, 32))
                    .VERSION = Trim(Mid(src, 33, 32))
                    .BIZNO = Trim(Mid(src, 65, 16))
                    .COMPANY = Trim(Mid(src, 81, 32))
                    .KIND = Trim(Mid(src, 113, 1))
                    .AnoBlock = Trim(Mid(src, 114, 256))
                    .RESULT = Trim(Mid(src, 370, 256))

                    strKind = .KIND
                    Select Case strKind
                        Case "0"
                            m_str인증키 = .RESULT
                        Case "1"
                            m_strG마켓인증키 = .RESULT
                        Case "2"
                            m_str다나와인증키 = .RESULT
                        Case "3"
                            m_str에누리인증키 = .RESULT
                        Case "4"
                            m_str자체몰연동인증키 = .RESULT
                        Case "6"                        '//업데이트 가능여부 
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


            ' Parses start, current and end date strings of 20 characters each, starting at
            ' character 370, copies the whole reply into the shared state object, and then sets
            ' the done flag.
            Case 115
                ReDim buffText(ms.Length - 1 - 1)
                Dim readCnt As Integer = ms.Read(buffText, 0, buffText.Length)

                Dim src As String = System.Text.Encoding.Unicode.GetString(buffText)
                With state.m_rsNetuseEDate
                    .PNAME = Trim(Mid(src, 1, 32))
                    .VERSION = Trim(Mid(src, 33, 32))
                    .BIZNO = Trim(Mid(src, 65, 16))
                    .COMPANY = Trim(Mid(src, 81, 32))
                    .KIND = Trim(Mid(src, 113, 1))
                    .AnoBlock = Trim(Mid(src, 114, 256))
                    .STR_DATE = Trim(Mid(src, 370, 20))
                    .CUR_DATE = Trim(Mid(src, 390, 20))
                    .END_DATE = Trim(Mid(src, 410, 20))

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

            ' Unknown command bytes are ignored unless a download is waiting, in which case they
            ' count as a failed chunk.
            Case Else
                If m_bWaitGetFile Then
                    retryGetFileCommand(state)
                End If
        End Select
    End Sub


    ''' <summary>
    ''' Downloads the current entry into a ".msupd" temporary file in the Update folder and blocks
    ''' in waitRQGETFILE while doCommand writes the chunks. On success the file is renamed to its
    ''' final name; on any error flag it is deleted. It returns False when either error flag is set.
    ''' </summary>
    Function downloadFile(ByRef upd As clsUpdate) As Boolean
        Dim bFlag As Boolean = False
        Try
            m_fsGetFile = New System.IO.FileStream(upd.m_strTargetUpdateFile & ".msupd", IO.FileMode.Create, IO.FileAccess.Write)

            If m_fsGetFile IsNot Nothing Then

                m_dlgMain.pb1.Minimum = 0
                m_dlgMain.pb1.Maximum = 100
                m_dlgMain.pb1.Value = 0

                m_nSizeGetFile = upd.m_currFileInfo.FSize
                m_nPositionGetFile = 0
                doRQGETFILE(upd.m_currFileInfo.FName)
                m_dlgMain.Cursor = Cursors.WaitCursor

                ' While this is True, doCommand treats any non-chunk reply as a failed chunk.
                m_bWaitGetFile = True
                waitRQGETFILE()
                m_bWaitGetFile = False

                m_dlgMain.Cursor = Cursors.Default
                m_fsGetFile.Flush()
                m_fsGetFile.Close()
                m_fsGetFile = Nothing
                If m_bUpdateError Or m_bGetFileError Then
                    System.IO.File.Delete(upd.m_strTargetUpdateFile & ".msupd")
                Else
                    System.IO.File.Move(upd.m_strTargetUpdateFile & ".msupd", upd.m_strTargetUpdateFile)
                    If upd.m_currFileInfo.strFlag = "D" Then
                        ' For date-flagged entries, the server's date becomes the file's write
                        ' time, so the date check in needUpdateFile can compare against it later.
                        System.IO.File.SetLastWriteTime(upd.m_strTargetUpdateFile, DateTime.Parse(upd.m_currFileInfo.strFDate))
                    End If
                End If

                bFlag = True
                If m_bGetFileError Or m_bUpdateError Then
                    bFlag = False
                End If
            End If

        Catch socketExp As SocketException
            bFlag = False

            Select Case socketExp.ErrorCode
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
                        MsgBox("ERROR: " & socketExp.ErrorCode & vbCrLf & socketExp.ToString(), MsgBoxStyle.Critical)
                    End If
            End Select

            m_bUpdateError = True

        Catch exp As Exception
            bFlag = False
            If m_bViewErrorMsg Then
                MsgBox(exp.ToString(), MsgBoxStyle.Critical)
            End If
            m_bUpdateError = True

        End Try

        ' Reached after an exception, when the stream may still be open, so the partial file is
        ' flushed and closed.
        If Not m_fsGetFile Is Nothing Then
            m_fsGetFile.Flush()
            m_fsGetFile.Close()
        End If
        m_bWaitGetFile = False

        Return bFlag
    End Function

    ''' <summary>
    ''' Logs the last installed version (falling back to the running version), the server's version,
    ''' and the count and total size of the pending files.
    ''' </summary>
    Sub disUpdateFileContents(ByVal upd As clsUpdate, ByVal nTotalBytes As Long)
        Dim strLastUpdateVersion As String = cls환경설정.getLastUpdateVersion()
        If strLastUpdateVersion = "" Then
            strLastUpdateVersion = m_strTargetManSangVersion
        End If

        frmUpdate.addlog("------------------------------------------------------------------", True)

        frmUpdate.addlog("최근 설치된 버전: " & strLastUpdateVersion, True)
        frmUpdate.addlog("업데이트 버전: " & m_strSourceManSangVersion, True)
        frmUpdate.addlog("업데이트 파일의 개수: " & CStr(upd.m_listUpdateFile.Count) & "개" & "(" & defProtocol.g_toBytesString(nTotalBytes) & ")", True)

        frmUpdate.addlog("------------------------------------------------------------------", True)

        frmUpdate.addlog("업데이트 내용은 만상 웹사이트에서 공지사항을 참조하시기 바랍니다.", True)
    End Sub

    ''' <summary>
    ''' Runs the whole check in order: install files left from an earlier download, log in, get the
    ''' server version, compare major versions, ask whether download is allowed, ask whether
    ''' updating is allowed, fetch the file list, then pick the files to download. Each step waits
    ''' for its reply before the next one starts. Any failure sets m_bUpdateError, sets m_LoginDone
    ''' and returns.
    ''' </summary>
    Sub loginToUpdateServer(ByRef upd As clsUpdate, Optional ByVal bRunUpdate As Boolean = True)
        upd.m_listUpdateFile.Clear()
        ' Pending files are installed only when bRunUpdate is True, and before login, so the
        ' version checks below see the installed result.
        If bRunUpdate And upd.existFileIntoUpdateDir() Then
            upd.copyFileFromUpdateDir()
            upd.deleteFileFromUpdateDir()
        End If

        doRQLOGIN(bRunUpdate)
        waitRQLOGIN()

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
            frmUpdate.addlog(cMSG_버전정보_못구함, True)
            m_LoginDone.Set()
            Exit Sub
        End If

        ' Only the first character of each version is compared: "2.1.0" against "3.0.0" is
        ' refused, while "2.1.0" against "2.9.4" goes on.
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
            m_dlgMain.lbMsg.Text = (cMSG_다운로드_불가 & vbCrLf & cMSG_잠시후_다시시도)
            m_bUpdateError = True

            m_LoginDone.Set()
            Exit Sub
        End If


        Dim nTotalBytes As Long
        Dim strCompany As String = cls환경설정.getConfigString폴더별("상호", "0001")
        Dim strBizNo As String = cls환경설정.getConfigString폴더별("사업자번호", "0001")

        ' Without a configured company name, a placeholder business number and company are sent
        ' with the check request.
        If strCompany = "" Then
            strBizNo = "000-00-00000"
            strCompany = "[만상R2업데이트]"
        End If

        ' KIND "6" makes doCommand store the answer in m_str업데이트가능여부, which is checked below.
        doRQCHKANO(strBizNo, strCompany, "6", "") '//업데이트 가능여부 구한다 2016.11.09
        waitRQCHKANO()


        nTotalBytes = 0

        frmUpdate.addlog("업데이트 검토 중...", True)
        doRQGETFLIST()
        waitRQGETFLIST()

        If m_listRSGETFLIST.Count <= 0 Then
            m_dlgMain.lbMsg.Text = cMSG_업데이트_없음
            If m_bViewErrorMsg Then
                MsgBox(cMSG_업데이트_없음, MsgBoxStyle.Information)
                m_dlgMain.Focus()
            End If
            m_bUpdateError = True

        Else
            m_dlgMain.btnUpdate.Enabled = False
            ' The update button is disabled while the list is examined, and re-enabled only when
            ' at least one file needs updating.
            If upd.existUpdateFile() Then
                nTotalBytes = upd.getUpdateFileList()
                m_dlgMain.lbMsg.Text = cMSG_업데이트_있음 & vbCrLf & "업데이트를 설치하려면 <업데이트> 버튼을 클릭하십시오."
                m_dlgMain.btnUpdate.Enabled = True
            Else
                m_dlgMain.lbMsg.Text = cMSG_업데이트_없음
                If m_bViewErrorMsg Then
                    MsgBox(cMSG_업데이트_없음, MsgBoxStyle.Information)
                    m_dlgMain.Focus()
                End If
                m_bUpdateError = True

            End If
        End If


        frmUpdate.addlog("업데이트 검토 완료.", True)


        ' "Nothing to update" also sets m_bUpdateError, so callers treat it like a failure; a "불가"
        ' answer blocks the update even when files are pending.
        If upd.m_listUpdateFile.Count <= 0 Or m_str업데이트가능여부 = "불가" Then
            frmUpdate.addlog("업데이트 검토 결과 사용 가능한 업데이트가 없습니다.", True)
            If m_str업데이트가능여부 = "불가" Then m_dlgMain.lbMsg.Text = (cMSG_다운로드_불가 & vbCrLf & cMSG_잠시후_다시시도)
            m_bUpdateError = True

        Else
            frmUpdate.addlog("업데이트 검토 결과 사용 가능한 업데이트가 있습니다.", True)
            disUpdateFileContents(upd, nTotalBytes)
        End If

        m_LoginDone.Set()

    End Sub

    ''' <summary>
    ''' Sends a logout on each of the first three ticks; the fourth tick sets m_sndDone and disposes
    ''' the timer, so at most three logouts go out per timer.
    ''' </summary>
    Private Shared Sub timerSend_Callback(ByVal state As Object)
        Dim tmState As tmStateObject = CType(state, tmStateObject)
        With tmState
            tmState.nCount += 1
            If tmState.nCount > 3 Then
                m_sndDone.Set()
                tmState.Timer.Dispose()
                tmState.Timer = Nothing
            Else
                tmState.m_update.doRQLOGOUT(True)
            End If

        End With
    End Sub

    ''' <summary>
    ''' Sends a logout with False as its argument, where the timer callback passes True.
    ''' </summary>
    Sub logout()
        doRQLOGOUT(False)

    End Sub


End Class
