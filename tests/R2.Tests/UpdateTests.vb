' The updater against the update server stand-in (stubs/UpdateServer) on a loopback port.
Public Class UpdateServerFixture
    Implements IDisposable
    Public ReadOnly m_strServed As String = Path.Combine(Path.GetTempPath(), "r2tests-served")
    Public ReadOnly m_strInstall As String = Path.Combine(Path.GetTempPath(), "r2tests-install")
    Public ReadOnly m_bytesData(2500000) As Byte
    Public ReadOnly m_frm As frmUpdate
    Public ReadOnly m_upd As clsUpdate
    ' What the login and account check left, before a test's own calls go on past it.
    Public ReadOnly m_str업데이트가능여부 As String
    Public ReadOnly m_bUpdateError As Boolean
    Public ReadOnly m_strLog As String
    Public ReadOnly m_strMsg As String

    Public Sub New()
        For Each strDir As String In {m_strServed, m_strInstall}
            If Directory.Exists(strDir) Then Directory.Delete(strDir, True)
            Directory.CreateDirectory(strDir)
        Next
        ' Served and installed: this build's TALBENEX.exe; served only: a file of three 1 MiB chunks.
        For Each strDir As String In {m_strServed, m_strInstall}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TALBENEX.exe"), Path.Combine(strDir, "TALBENEX.exe"))
        Next
        Dim rnd As New Random(12) : rnd.NextBytes(m_bytesData)
        File.WriteAllBytes(Path.Combine(m_strServed, "data.bin"), m_bytesData)

        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0) : listener.Start()
        Dim nPort As Integer = CType(listener.LocalEndpoint, Net.IPEndPoint).Port : listener.Stop()
        Dim server = Reflection.Assembly.Load("UpdateServer").EntryPoint
        Dim t As New Threading.Thread(Sub() server.Invoke(Nothing, New Object() {New String() {m_strServed, CStr(nPort)}}))
        t.IsBackground = True : t.Start()

        ' As frmUpdate.Load and initForms do, with the form's handle on this thread.
        m_frm = New frmUpdate : frmUpdate.dlgMain = m_frm : m_frm.CreateControl()
        Dim h = m_frm.Handle
        m_upd = New clsUpdate(m_frm, m_strInstall)
        ' What getTargetMansangVersion reads when the updater runs from the install folder.
        clsUpdate.m_strTargetManSangVersion = FileVersionInfo.GetVersionInfo(Path.Combine(m_strInstall, "TALBENEX.exe")).ProductVersion
        clsUpdate.m_bViewErrorMsg = False
        Dim ep As New Net.IPEndPoint(Net.IPAddress.Loopback, nPort)
        For i As Integer = 1 To 50
            ' Each 1 MiB chunk reply comes in several reads, as the program's receive expects. (A small
            ' receive buffer would split the short replies too, which the protocol does not frame.)
            Dim client As New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)
            m_upd.connect(ep, client)
            If clsPacket.m_bConnectDone Then Exit For
            Threading.Thread.Sleep(100)
        Next
        m_upd.loginToUpdateServer(m_upd, True)
        m_str업데이트가능여부 = clsUpdate.m_str업데이트가능여부
        m_bUpdateError = clsPacket.m_bUpdateError
        m_strLog = m_frm.Controls("txtBox").Text
        m_strMsg = m_frm.Controls.Find("lbMsg", True)(0).Text
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_upd.logout()
        m_frm.Dispose()
    End Sub
End Class

Public Class UpdateTests
    Implements IClassFixture(Of UpdateServerFixture)
    Private ReadOnly f As UpdateServerFixture

    Public Sub New(ByVal fixture As UpdateServerFixture)
        f = fixture
    End Sub

    <Fact>
    Public Sub AccountCheckRefusesTheUpdate()
        Assert.Equal("불가", f.m_str업데이트가능여부)
        Assert.True(f.m_bUpdateError)
        Assert.EndsWith("업데이트 검토 결과 사용 가능한 업데이트가 없습니다." & vbCrLf, f.m_strLog)
    End Sub

    <Fact>
    Public Sub RefusedAccountCheckShowsTheNoDownloadMessage()
        Assert.Equal(clsUpdate.cMSG_다운로드_불가 & vbCrLf & clsUpdate.cMSG_잠시후_다시시도, f.m_strMsg)
    End Sub

    <Fact>
    Public Sub DownloadsAndInstallsBehindTheAccountCheck()
        ' The test's own calls do what frmUpdate.processUpdate does past the refused check.
        f.m_upd.m_nCurrentIndex = 0
        f.m_upd.setFileInfo(f.m_upd.m_listUpdateFile)
        Assert.True(f.m_upd.downloadFile(f.m_upd))
        f.m_upd.copyFileFromUpdateDir()
        f.m_upd.deleteFileFromUpdateDir()
        Assert.Equal(f.m_bytesData, File.ReadAllBytes(Path.Combine(f.m_strInstall, "data.bin")))
    End Sub

    <Fact>
    Public Sub StopDuringADownloadEndsIt()
        ' processUpdate (the update button's work) in a second updater window on the session; its stop
        ' click comes in through the log's DoEvents as the first file's download starts. The timer stands
        ' in for the form's get-file timeout (timerGetFile) and answers dialogs.
        File.Delete(Path.Combine(f.m_strInstall, "data.bin"))
        Dim frm As New frmUpdate : frmUpdate.dlgMain = frm : frm.CreateControl()
        Dim h = frm.Handle
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        GetType(frmUpdate).GetField("m_update", flags).SetValue(frm, f.m_upd)
        AddHandler frm.Controls("txtBox").TextChanged, Sub() If frm.Controls("txtBox").Text.EndsWith("다운로드 중...") Then frm.Close()
        Dim dialogs As New List(Of String)
        Dim t As New Timer With {.Interval = 2000}
        AddHandler t.Tick, Sub()
                               clsPacket.m_bUpdateError = True
                               For Each m As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                   dialogs.Add(m.Text) : m.Close()
                               Next
                           End Sub
        t.Start()
        Try
            GetType(frmUpdate).GetMethod("processUpdate", flags).Invoke(frm, New Object() {f.m_upd, True})
            Assert.Empty(dialogs)
            Assert.False(File.Exists(Path.Combine(f.m_strInstall, "data.bin")))
        Finally
            t.Dispose() : clsPacket.m_bClosing = False : frmUpdate.dlgMain = f.m_frm
        End Try
    End Sub
End Class
