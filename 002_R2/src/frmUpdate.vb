' Runs a Windows Forms updater. Load refuses to start while the target process is running, then
' initForms opens a TCP socket, creates clsUpdate, resolves the server endpoint and connects. The
' first Activated event logs in to the update server. The update button then calls processUpdate,
' which installs leftover downloads, fetches the file list, downloads each file with up to three
' tries and copies the files into place. Shared clsPacket flags (m_bUpdateError, m_bClosing) carry
' failure and shutdown state between the form, its timers and the network code, and the timers and
' Closing set the clsPacket wait handles to release blocked waits.
Imports System.Threading
Imports System.Net
Imports System.Net.Sockets
Imports System.IO
Imports System.DateTime

Public Class frmUpdate

    Public SCR_ID As String = "0002-TALBENEX 업데이트"

    ''' <summary>
    ''' Stays False until Load gets through initForms without closing the form, so button and link
    ''' handlers ignore clicks on a form that failed to start.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    ''' <summary>
    ''' Set in Load so the shared members (addlog, the timer helpers) can reach the one form
    ''' instance; addlog drops messages while it is Nothing.
    ''' </summary>
    Public Shared dlgMain As frmUpdate
    ''' <summary>
    ''' Shared, so the login in Activated runs once even though Activated fires each time the form
    ''' regains focus.
    ''' </summary>
    Private Shared m_bFirstTime As Boolean = True
    Private Shared m_CMD_SEQ As CommandSequence = New CommandSequence
    Private Shared m_client As Socket
    Public Shared m_threadDataProcess, m_threadReceive As Thread
    Private Shared m_allDone As ManualResetEvent = New ManualResetEvent(False)
    Private m_update As clsUpdate
    Private m_ipHostInfo As IPHostEntry
    Private m_remoteEP As IPEndPoint

    Private Const cMSG_업데이트_정상수행 As String = "업데이트가 정상적으로 수행되었습니다."
    Private Const cMSG_다운로드된파일로_업데이트진행 As String = "다운로드된 업데이트로 설치 중..."
    Private Const cMSG_사용가능업데이트_없음 As String = "사용가능한 업데이트가 없습니다."
    Private Const cMSG_업데이트_시작 As String = "업데이트를 시작합니다."
    Private Const cMSG_업데이트_계속 As String = "업데이트를 계속합니다."

    Public Shared Sub Main()
        Application.Run(New frmUpdate)

    End Sub

    Private Sub newUpdate()
        ' getTargetMansangVersion fills the shared m_strTargetManSangVersion that initFirst puts
        ' in the title, so this must run before the title is set.
        m_update = New clsUpdate(Me, Application.StartupPath())
        If Not m_update Is Nothing Then
            m_update.getTargetMansangVersion()
        End If
    End Sub

    Private Sub newClient()
        ' A new IPv4 TCP socket is created on each initFirst call and handed to clsUpdate.connect
        ' in initForms.
        m_client = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
    End Sub

    Private Sub initFirst()
        newClient()
        newUpdate()

        btnUpdate.Enabled = False
        Me.Text = "TALBENEX 업데이트 (TALBENEX 버전: " & clsUpdate.m_strTargetManSangVersion & ")"
    End Sub

    Private Function isInstalled만상() As Boolean
        Dim strPath As String = cls환경설정.getInstalledPath()
        Dim bInstalled As Boolean = False

        ' A blank or whitespace-only path means not installed; any other value counts as
        ' installed, without checking that the folder exists.
        If Trim(strPath) = "" Then Return bInstalled

        bInstalled = True

        Return bInstalled
    End Function

    Private Function isRun만상() As Boolean
        ' Matches by process name without extension; one or more matches means running.
        Dim Procs() As Process = Process.GetProcessesByName("TALBENEX")
        Dim bRun As Boolean = False

        If Procs.Length > 0 Then bRun = True

        Return bRun
    End Function

    Sub initForms()
        initFirst()

        '' 환경파일 읽어오기-시작-
        Dim strHost As String = g_작업환경.제품업데이트서버
        ' The saved server (registry UpdateServer, "host" or "host:port") is used when there is one.
        If cls환경설정.getUpdateServer() <> "" Then strHost = cls환경설정.getUpdateServer()
        ' Keeps the text as entered, port included, because that is what gets saved at the end.
        Dim strServer As String = strHost

        Dim nPort As Integer
        nPort = 1502
        ' With "host:2000" the port becomes 2000 and the host becomes "host"; without a colon the
        ' port stays 1502. A non-numeric port makes CInt throw, and Load's general catch then
        ' shows it and closes the form.
        If strHost.Contains(":") Then nPort = CInt(strHost.Split(":"c)(1)) : strHost = strHost.Split(":"c)(0)

        m_ipHostInfo = Dns.Resolve(strHost)
        ' Only the first resolved address is used.
        m_remoteEP = New IPEndPoint(m_ipHostInfo.AddressList(0), nPort)

        clsUpdate.m_bViewErrorMsg = False '' 로그인 전 에러는 생략한다. 모든 에러는 로그인 후에 처리한다. 로그인 전 오류는 자동으로 재시도처리를 할것이다. 업데이트는 이것이 맞다.
        m_update.connect(m_remoteEP, m_client)

        ' connect reports failure through the shared flag instead of an exception; Load checks the
        ' same flag right after and closes the form.
        If clsPacket.m_bUpdateError = True Then
            MsgBox("업데이트 서버에 연결할 수 없습니다." & vbCrLf & "잠시 후에 다시 시도하여 주십시오.", MsgBoxStyle.Information)
        End If

        '' 서버정보를 기억한다
        cls환경설정.setUpdateServer(strServer)
    End Sub

    Private Shared Sub startGetFileTimer()
        With dlgMain.timerGetFile
            ' 30 seconds; when it elapses, timerGetFile_Tick reports no response and releases the
            ' send and receive waits.
            .Interval = 30000
            .Start()
        End With
    End Sub

    Private Shared Sub stopGetFileTimer()
        With dlgMain.timerGetFile
            .Stop()
        End With
    End Sub

    ''' <summary>
    ''' Returns True when there is nothing to update or when all downloads and the install succeed.
    ''' If the close flag is seen mid-download, Exit Function returns the default False.
    ''' </summary>
    Private Function processUpdate(ByRef upd As clsUpdate, Optional ByVal bFirstTime As Boolean = True) As Boolean
        Dim bErr As Boolean = False
        Dim bResult As Boolean = False
        Dim i As Integer
        Dim nDownFiles As Integer = 0

        Dim lngUpdateFilesize As Long
        Dim vResult As Object
        Dim nDnCount As Integer

        Try
            '' 다운로드를 시작하면 업데이트 버턴을 사용불가로 한다.
            btnUpdate.Enabled = False
            btn종료.Text = "중지"

            ' Files left in the update folder by an earlier run are installed and removed before
            ' the new file list is requested.
            If upd.existFileIntoUpdateDir = True Then
                addlog(cMSG_다운로드된파일로_업데이트진행, True)

                upd.copyFileFromUpdateDir()
                upd.deleteFileFromUpdateDir()
            End If

            ' Fills upd.m_listUpdateFile and returns the total size, which is shown to the user
            ' when the list is not empty.
            lngUpdateFilesize = upd.getUpdateFileList()

            If upd.m_listUpdateFile.Count > 0 Then
                ''User 모드에서 사용자에게 업데이트 사항을 알려준다.
                upd.disUpdateFileContents(upd, lngUpdateFilesize)

            End If

            ' An empty list counts as success and jumps to ext_, skipping the install, the success
            ' message and the saved version.
            If upd.m_listUpdateFile.Count <= 0 Then
                bResult = True
                GoTo ext_

            End If

            If bFirstTime = True Then
                addlog(cMSG_업데이트_시작, True)

            End If

            IO.Directory.CreateDirectory(upd.m_strTargetUpdateDir)

            bResult = True

            nDnCount = 0
            vResult = upd.m_listUpdateFile.Count
            ' vResult holds the list count, so i runs from 0 to count-1.
            For i = 0 To vResult - 1
                ' The index must be set first: setFileInfo reads that entry into m_currFileInfo,
                ' which the log line and downloadFile use.
                upd.m_nCurrentIndex = i
                upd.setFileInfo(upd.m_listUpdateFile)

                addlog((i + 1).ToString & "/" & vResult & " [" & upd.m_currFileInfo.FName & "] 다운로드 중...", False)

                ' The retry count starts over for each file.
                nDnCount = 0
L_다시받기:
                ' A stop or close (the Closing handler sets m_bClosing) ends the loop before the next
                ' request; files already downloaded stay in the update folder for the next run.
                If clsPacket.m_bClosing Then Exit Function
                ' Two failures followed by a success leave nDnCount at 2 and count the file. A
                ' third failure leaves bResult False and jumps to L_설치, skipping the remaining
                ' files.
                bResult = upd.downloadFile(upd)
                If bResult = False Then
                    nDnCount += 1
                    If nDnCount >= 3 Then
                        addlog("다운로드 실패.", True)
                        GoTo L_설치

                    End If
                    GoTo L_다시받기 '' 파일다운시 오류가 발생하면 다시 받는다....
                End If

                If bResult = True Then
                    nDownFiles += 1
                End If

            Next i

L_설치:

            ' Installs only when the last download result is True.
            If bResult = True Then
                addlog("업데이트 설치 중...", False)
                upd.copyFileFromUpdateDir()
                addlog("완료.", True)

                addlog("임시 파일 삭제 중...", False)
                upd.deleteFileFromUpdateDir()
                addlog("완료.", True)
            End If

            If bResult = False Then
                MsgBox("업데이트 다운로드 중 네트웍 오류가 발생되었습니다." & vbCrLf & "다시 시도하여 주십시오.", MsgBoxStyle.Exclamation)
                ' Setting the shared flag makes later clicks of btnUpdate refuse to start another
                ' attempt.
                clsPacket.m_bUpdateError = True
                btn종료.Text = "취소"

            Else
                btn종료.Text = "종료"
                addlog(cMSG_업데이트_정상수행, True)
                Me.lbMsg.Text = cMSG_업데이트_정상수행

                '' 정상업데이트일때 업데이트된 버전을 셋팅한다. --> 업데이트된 파일이 있는 경우에는 적용되지 않는다. 별도로 처리한다.
                cls환경설정.setLastUpdateVersion(clsUpdate.m_strSourceManSangVersion)

            End If
        Catch exp As Exception
            bResult = False
            MsgBox(exp.ToString, MsgBoxStyle.Critical)
            btn종료.Text = "취소"
            clsPacket.m_bUpdateError = True
        End Try

ext_:

        ' The button comes back only after a failure, so the user can retry; after success it
        ' stays disabled.
        If bResult = False Then btnUpdate.Enabled = True ''TRUE이면 성공

        Return bResult
    End Function

    Public Shared Sub addlog(ByVal strMsg As String, Optional ByVal bCRLF As Boolean = True)

        If dlgMain Is Nothing Then Exit Sub
        ' A call from the socket thread is handed to the form's thread.
        If dlgMain.InvokeRequired Then dlgMain.BeginInvoke(New Action(Of String, Boolean)(AddressOf addlog), strMsg, bCRLF) : Exit Sub
        With dlgMain
            .txtBox.AppendText(strMsg)

            If bCRLF = True Then .txtBox.AppendText(ControlChars.CrLf)
            ' Setting the caret past the end clamps it to the end, and ScrollToCaret brings the
            ' newest text into view.
            .txtBox.SelectionStart = Int32.MaxValue
            .txtBox.ScrollToCaret()
            ' processUpdate runs on the UI thread, so this lets the log repaint during long
            ' downloads.
            Application.DoEvents()

        End With

    End Sub

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows 폼 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

    Private Sub frmUpdate_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The flags are set before the wait handles so that code released by Set sees it is
        ' closing.
        clsPacket.m_bClosing = True
        clsUpdate.m_bViewErrorMsg = False
        m_allDone.Set()

        ' Setting every handle wakes any wait on connect, send or receive so shutdown is not
        ' blocked.
        clsPacket.m_connectDone.Set()
        clsPacket.m_sndDone.Set()
        clsPacket.m_rcvDone.Set()
        clsPacket.m_bGetFileError = True '' 종료시점까지 정상종료를 막는다
        clsPacket.m_bUpdateError = True ''일단 종료시점(닫기버턴)에서는 업데이트 에러로 간주한다.
        If clsPacket.m_bWaitGetFile = True Then
        End If
        If m_client Is Nothing = False Then
            ' Logs out only when a socket was created.
            m_update.logout()
        End If
    End Sub

    Private Sub frmUpdate_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            If m_bFirstTime = True Then
                m_bFirstTime = False

                ''1. 업데이트 서버에 로그인하여 승인을 받아야 한다.
                '' 2. RQ_VER_INFO 를 서버에 전송한다
                '' 3. 로그에는 업데이트 사항에 대한 정보를 표시한다
                '' 4. 네트웍을 통해 업데이트파일을 직접 서버에서 다운로드 하거나 웹사이트에서 받으라는 정보를 표시한다

                m_update.loginToUpdateServer(m_update, True)

                ' Login failures arrive through the shared flag, leaving the user only the close
                ' button.
                If clsPacket.m_bUpdateError = True Then
                    btnUpdate.Enabled = False
                    Me.btn종료.Text = "종료"
                End If
            End If

        Catch exp As System.Net.Sockets.SocketException
            MsgBox("ERROR: " & exp.ErrorCode & ControlChars.CrLf & exp.ToString, MsgBoxStyle.Critical)
            clsPacket.m_bUpdateError = True

        Catch exp As System.Exception
            MsgBox(exp.ToString, MsgBoxStyle.Critical)
            clsPacket.m_bUpdateError = True

        End Try
    End Sub

    Private Sub frmUpdate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        ' Assigned before initForms so addlog works during connection setup.
        dlgMain = Me

        Try
            ' The update is refused while any process named TALBENEX is running, because installing
            ' would replace its files.
            If isRun만상() = True Then
                MsgBox("만상R2가 실행 중이면 업데이트를 수행할 수 없습니다." & vbCrLf & "만상R2를 종료하여 주십시오.", MsgBoxStyle.Exclamation)
                Me.Close()
                Exit Sub
            End If

            initForms()
            ' A failed connection closes the form before m_bDoEvents is enabled.
            If clsPacket.m_bUpdateError = True Then
                Me.Close()
                Exit Sub
            End If

        Catch exp As System.Net.Sockets.SocketException
            clsPacket.m_bUpdateError = True
            MsgBox("ERROR: " & exp.ErrorCode & ControlChars.CrLf & exp.ToString, MsgBoxStyle.Critical)

        Catch exp As System.Exception
            clsPacket.m_bUpdateError = True
            MsgBox(exp.ToString, MsgBoxStyle.Critical)
            Me.Close()
            Exit Sub

        End Try

        m_bDoEvents = True
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        If m_bDoEvents = False Then Exit Sub ''종료다
        If clsPacket.m_bUpdateError = True Then
            btnUpdate.Enabled = False
            Me.btn종료.Text = "종료"
            MsgBox("업데이트 서버와 연결이 끊겼습니다." & vbCrLf & "잠시 후에 다시 시도하여 주십시오.", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' The result is not used here; processUpdate updates the buttons and log itself.
        processUpdate(m_update)

    End Sub

    Private Sub timerConnect_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerConnect.Tick
        ' Each timer acts once: it stops itself, reports, releases the matching wait handle and
        ' flags an error.
        timerConnect.Stop()
        MsgBox("업데이트 서버에 접속할 수 없습니다." & vbCrLf & "인터넷 환경을 확인한 후 다시 시도하여 주십시오.", MsgBoxStyle.Critical)
        clsPacket.m_connectDone.Set()
        clsPacket.m_bUpdateError = True
    End Sub

    Private Sub btn종료_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn종료.Click
        Me.Close()

    End Sub

    Private Sub llb만상자료실에가기_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb만상자료실에가기.LinkClicked
        If m_bDoEvents = False Then Exit Sub ''종료다

        System.Diagnostics.Process.Start("http://www.vendor.example/Notice/List.asp")

    End Sub

    Private Sub timerSend_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerSend.Tick
        timerSend.Stop()
        MsgBox("네트웍 전송에 실패하였습니다." & vbCrLf & "다시 시도하여 주십시오.", MsgBoxStyle.Critical)
        clsPacket.m_sndDone.Set()
        clsPacket.m_bUpdateError = True
    End Sub

    Private Sub timerReceive_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerReceive.Tick
        timerReceive.Stop()
        MsgBox("네트웍 수신에 실패하였습니다." & vbCrLf & "다시 시도하여 주십시오.", MsgBoxStyle.Critical)
        clsPacket.m_rcvDone.Set()
        clsPacket.m_bUpdateError = True
    End Sub

    Private Sub timerGetFile_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerGetFile.Tick
        timerGetFile.Stop()
        MsgBox("업데이트 서버로 부터 응답이 업습니다." & vbCrLf & "잠시 후에 다시 시도하여 주십시오.", MsgBoxStyle.Critical)
        clsPacket.m_bUpdateError = True
        clsPacket.m_sndDone.Set() ''WaitOne을 해제해준다.
        clsPacket.m_rcvDone.Set() ''WaitOne을 해제해준다.

    End Sub

    Private Sub btnRQLOGOUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRQLOGOUT.Click
        If m_bDoEvents = False Then Exit Sub ''종료다
        ' Sends a logout over the existing session without closing the form.
        m_update.logout()

    End Sub

End Class
