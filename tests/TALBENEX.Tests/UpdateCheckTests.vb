Imports System.IO
Imports System.Reflection

''' <summary>
''' The background update check: frmMain's own check thread against the update server
''' stand-in (stubs/UpdateServer, a process on a free loopback port) serving a newer TALBENEX.exe.
''' </summary>
Public Class UpdateCheckTests
    Private Const cFlags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance

    <Fact>
    Public Sub BackgroundCheckShowsANewerVersionOnlyBehindTheAccountCheck()
        ' The program's folder (the test host's, which other runs share: replaced in one step) holds
        ' this build's TALBENEX.exe; the served folder one of a newer version.
        Dim strLocal As String = Path.Combine(Application.StartupPath, "TALBENEX.exe")
        Dim strTemp As String = strLocal & "." & Process.GetCurrentProcess().Id
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TALBENEX.exe"), strTemp, True)
        If File.Exists(strLocal) Then File.Replace(strTemp, strLocal, Nothing) Else File.Move(strTemp, strLocal)
        Dim strServed As String = Path.Combine(Path.GetTempPath(), "talbenex-served-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(strServed)
        Dim cp As New CodeDom.Compiler.CompilerParameters With {.GenerateExecutable = True, .OutputAssembly = Path.Combine(strServed, "TALBENEX.exe")}
        Dim strNewer As String = FileVersionInfo.GetVersionInfo(strLocal).ProductVersion & ".1"
        Assert.Empty(New Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(cp,
            "[assembly: System.Reflection.AssemblyInformationalVersion(""" & strNewer & """)] class P { static void Main() { } }").Errors)

        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0) : listener.Start()
        Dim nPort As Integer = CType(listener.LocalEndpoint, Net.IPEndPoint).Port : listener.Stop()
        Dim psi As New ProcessStartInfo("mono", String.Format("""{0}"" ""{1}"" {2}", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UpdateServer.exe"), strServed, nPort))
        psi.UseShellExecute = False : psi.RedirectStandardOutput = True
        Dim server As Process = Process.Start(psi)
        Try
            server.StandardOutput.ReadLine() ' "serving ...": it listens and has written the UpdateServer setting.
            ' The same setting in this process too: Mono's registry keeps a key read once.
            cls환경설정.setUpdateServer("127.0.0.1:" & nPort)
            ' The company that the start reads from the settings; the account check sends it.
            g_작업환경.회사정보.사업자번호 = "1234567890" : g_작업환경.회사정보.상호 = "가나다상사"
            Dim frm As New frmMain
            dlgMain = frm
            Dim h = frm.Handle ' the check sets the window's labels on its thread, which the waits below pump
            Assert.Equal("사용가능한 업데이트가 있습니다.", runCheck(frm, 1))
            Assert.Equal(strNewer, clsUpdate.m_strSourceManSangVersion)
            ' Not behind the gate: the stand-in refuses the account check, so no update shows.
            Assert.Equal("", runCheck(frm, 0))
        Finally
            server.Kill()
            Directory.Delete(strServed, True)
        End Try
    End Sub

    <Fact>
    Public Sub BackgroundCheckSetsTheNoticeLabelOnTheWindowsThread()
        ' A port that nothing listens on: the check shows its label, fails to connect and clears it.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0) : listener.Start()
        Dim nPort As Integer = CType(listener.LocalEndpoint, Net.IPEndPoint).Port : listener.Stop()
        cls환경설정.setUpdateServer("127.0.0.1:" & nPort)
        Dim frm As New frmMain
        dlgMain = frm
        Dim h = frm.Handle
        frm.lbNotice2.Text = ""
        Dim threads As New List(Of Integer)
        AddHandler frm.lbNotice2.TextChanged, Sub() threads.Add(Threading.Thread.CurrentThread.ManagedThreadId)
        GetType(frmMain).GetMethod("createUpdateCheckThread", cFlags).Invoke(frm, Nothing)
        Dim t0 As Date = Now
        Do Until threads.Count >= 2 OrElse (Now - t0).TotalSeconds > 30
            Application.DoEvents() : Threading.Thread.Sleep(20)
        Loop
        CType(GetType(frmMain).GetField("m_threadCheckUpdate", cFlags).GetValue(Nothing), Threading.Thread).Abort()
        Dim nThread As Integer = Threading.Thread.CurrentThread.ManagedThreadId
        Assert.Equal({nThread, nThread}, threads)
    End Sub

    <Fact>
    Public Sub NoticeReplyCarriesTheNoticeUnderItsOwnCommand()
        Dim state As New clsStateObject
        state.m_rsNotice.PNAME = "TALBENEX" : state.m_rsNotice.FNAME = "공지.txt"
        state.m_rsNotice.RESULT = 1 : state.m_rsNotice.CONTENTS = "점검 안내"
        state.m_rsVerInfo.PNAME = "" : state.m_rsVerInfo.FNAME = "" : state.m_rsVerInfo.CONTENTS = ""
        Dim out As Byte() = state.RSNOTICE2MemoryStream().ToArray()
        Assert.Equal(clsRSNOTICE.ID, CInt(out(0)))
        Assert.Equal("공지.txt", Text.Encoding.Unicode.GetString(out, 65, 256).Trim())
        Assert.Equal(1, CInt(out(321)))
        Assert.Equal("점검 안내", Text.Encoding.Unicode.GetString(out, 322, 4096).Trim())
    End Sub

    <Fact>
    Public Sub AServedFileWithATwoDigitVersionPartIsNewer()
        ' The local file is 1.9.0.0 and the list names 1.10.0.0: compared as text "1.9" sorts after "1.1".
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "talbenex-version-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(strDir)
        Try
            Dim cp As New CodeDom.Compiler.CompilerParameters With {.GenerateExecutable = True, .OutputAssembly = Path.Combine(strDir, "TALBENEX.exe")}
            Assert.Empty(New Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(cp,
                "[assembly: System.Reflection.AssemblyInformationalVersion(""1.9.0.0"")] class P { static void Main() { } }").Errors)
            Dim upd As New clsUpdate(Nothing, strDir)
            upd.m_strTargetFile = Path.Combine(strDir, "TALBENEX.exe")
            upd.m_currFileInfo.FName = "TALBENEX.exe" : upd.m_currFileInfo.strFlag = "V" : upd.m_currFileInfo.strVersion = "1.10.0.0"
            Assert.True(upd.needUpdateFile())
        Finally
            Directory.Delete(strDir, True)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the check thread as frmMain's Load does, with nCheckANoCount account checks done
    ''' (1: the thread skips validANO); returns the update label once the check is over.
    ''' </summary>
    Private Shared Function runCheck(ByVal frm As frmMain, ByVal nCheckANoCount As Integer) As String
        GetType(frmMain).GetField("m_nCheckANoCount", cFlags).SetValue(Nothing, nCheckANoCount)
        frm.lbUpdateInfo.Text = "" : frm.lbNotice2.Text = ""
        GetType(frmMain).GetMethod("createUpdateCheckThread", cFlags).Invoke(frm, Nothing)
        Dim t0 As Date = Now
        Do Until frm.lbNotice2.Text = "업데이트 검사 완료." OrElse (Now - t0).TotalSeconds > 30
            Application.DoEvents() : Threading.Thread.Sleep(20)
        Loop
        Assert.Equal("업데이트 검사 완료.", frm.lbNotice2.Text)
        Threading.Thread.Sleep(1000) ' it logs out and closes, then sleeps
        CType(GetType(frmMain).GetField("m_threadCheckUpdate", cFlags).GetValue(Nothing), Threading.Thread).Abort()
        Return frm.lbUpdateInfo.Text
    End Function
End Class
