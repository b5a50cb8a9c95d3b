Imports Infragistics.Win
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinTree

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------------------------
    ' constants and variables
    '-----------------------------------------------------------------------


    '-----------------------------------------------------------------------

    '-----------------------------------------------------------------------
    <STAThread()> _
    Public Shared Sub Main()
        ' Main starts the message loop on a new frmMain. STAThread puts the thread in a
        ' single-threaded apartment, which Windows Forms controls require.
        Application.Run(New frmMain)
    End Sub
    '-----------------------------------------------------------------------

    Private Shared m_nCheckANoCount As Integer = 0
    ''' <summary>
    ''' Starts unsignalled. threadCheckUpdate_Method resets it before calling validANO and then
    ''' blocks on WaitOne until something calls Set, so the worker stays parked until validation
    ''' signals.
    ''' </summary>
    Private Shared m_validANoDone As New Threading.ManualResetEvent(False) '스레드 제어변수

    ''' <summary>
    ''' Gates both panel branches inside threadCheckUpdate_Method. When it is False, neither branch
    ''' runs and only the completion text reaches lbNotice2.
    ''' </summary>
    Private Shared m_b업데이트가능 As Boolean = True
    Public Shared m_bCanRunSet작업통계 As Boolean = True
    Public Shared m_bCanRunCheckDB As Boolean = True
    Public Shared m_bCanRunCheckUpdate As Boolean = True
    Public Shared m_bCanRun작업상태갱신 As Boolean = True
    Public Shared m_bRunCheckDB As Boolean = False
    Private Shared bFirstTime As Boolean = True
    ''' <summary>
    ''' These are the decimal forms of the Win32 message identifiers 0x0011, 0x0100 and 0x0200. They
    ''' are shared fields, not constants.
    ''' </summary>
    Private Shared WM_QUERYENDSESSION As Integer = 17
    Private Shared WM_KEYDOWN As Integer = 256
    Private Shared WM_MOUSEMOVE As Integer = 512
    Private Shared systemShutdown As Boolean = False
    '-----------------------------------------------------------------------
    ' additional routines
    '-----------------------------------------------------------------------
    Private Function newUpdate() As Boolean
        ' Returns True only when clsUpdate is constructed and getTargetMansangVersion returns
        ' without throwing. An exception from either step shows a message box and returns False,
        ' and m_update then keeps whatever it held before.
        Dim bResult As Boolean = False

        Try
            m_update = New clsUpdate(Me, Application.StartupPath)
            If Not m_update Is Nothing Then
                ' Set through the class, so the setting applies to every clsUpdate user, not just
                ' this instance. It is cleared before the version query runs.
                clsUpdate.m_bViewErrorMsg = False
                m_update.getTargetMansangVersion()
                bResult = True
            End If
        Catch ex As Exception
            bResult = False
            MsgBox("만상R2업데이트 객체를 만들 수 없습니다." & vbCrLf & vbCrLf & _
                   "그러므로 만상R2업데이트 기능을 사용할 수 없습니다.", MsgBoxStyle.Information)
        End Try

        Return bResult
    End Function

    Private Function newClient() As Boolean
        ' Each call builds a fresh IPv4 TCP stream socket into m_client. threadCheckUpdate_Method
        ' calls this once per pass, so every two-hourly check hands a new socket to
        ' m_update.connect.
        Dim bResult As Boolean = False

        Try
            m_client = New Net.Sockets.Socket( _
                            Net.Sockets.AddressFamily.InterNetwork, _
                            Net.Sockets.SocketType.Stream, _
                            Net.Sockets.ProtocolType.Tcp)
            bResult = True
        Catch ex As Exception
            bResult = False
            MsgBox("네트워크 소켓 객체를 만들 수 없습니다." & vbCrLf & vbCrLf & _
                   "이런 경우 만상R2업데이트 기능을 사용할 수 없습니다.", MsgBoxStyle.Information)
        End Try

        Return bResult
    End Function

    Private Shared Sub install만상업데이트()
        '자동업데이트 기능에 의해서 내려받아진 새로운 만상업데이트.new파일이
        '현재 시스템에 존재하는 만상R2업데이트.exe파일과 다른 파일이라면
        '새로운 만상업데이트.new파일로 대체한다.
        Dim strSourceDir As String = Application.StartupPath
        ' Both files sit beside the running program in Application.StartupPath. The .exe is
        ' replaced by copying the .new file over it.
        Dim strTargetFileNew As String = String.Concat(strSourceDir, "\", "만상R2업데이트.new")
        Dim strTargetFileExe As String = String.Concat(strSourceDir, "\", "만상R2업데이트.exe")
        Dim infoTargetFileNew As System.Diagnostics.FileVersionInfo
        Dim infoTargetFileExe As System.Diagnostics.FileVersionInfo

        Dim strFileVersion_new As String
        Dim strFileVersion_exe As String

        ' With no downloaded .new file there is nothing to install (its version can't be read).
        If Not IO.File.Exists(strTargetFileNew) Then Exit Sub

        infoTargetFileNew = System.Diagnostics.FileVersionInfo.GetVersionInfo(strTargetFileNew)
        strFileVersion_new = infoTargetFileNew.ProductVersion

        ' GetVersionInfo throws FileNotFoundException for a missing file. These reads sit outside
        ' the Try below, so such an exception goes up to threadCheckUpdate_Method.
        infoTargetFileExe = System.Diagnostics.FileVersionInfo.GetVersionInfo(strTargetFileExe)
        strFileVersion_exe = infoTargetFileExe.ProductVersion

        ' Leaves the installed exe alone unless compareVersion returns a positive value for the
        ' .new version against the exe's version. A zero or negative result exits here.
        If clsUpdate.compareVersion(strFileVersion_new, strFileVersion_exe) <= 0 Then
            Exit Sub
        End If


        '만상R2업데이트의 현재 실행여부를 체크한다.
        Dim 만상R2업데이트Processes() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName("만상R2업데이트")
        ' GetProcessesByName matches the process name without its .exe extension. While the
        ' updater is running, its file is in use and cannot be overwritten, so the install waits
        ' for a later pass.
        If 만상R2업데이트Processes.Length > 0 Then
            Exit Sub
        End If


        ' Copy overwrites the exe, and any copy error is swallowed, which leaves the old exe in
        ' place. The .new file is never deleted here, so a later pass can try the install again.
        Try
            If IO.File.Exists(strTargetFileNew) Then
                IO.File.Copy(strTargetFileNew, strTargetFileExe, True)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loops forever, once every two hours, and never returns, so it must run on its own thread. It
    ''' touches the form only through dlgMain.Invoke, which needs initFirst to have set dlgMain and
    ''' the window handle to exist.
    ''' </summary>
    Public Shared Sub threadCheckUpdate_Method()
        Dim strMsgSummary As String

        ' The update object is built once, before the loop, and every pass reuses m_update. A
        ' failed build only sets m_b2100사용가능.
        If Not dlgMain.newUpdate() Then
            g_작업환경.m_b2100사용가능 = True
        End If

        ' The loop has no exit condition. Each pass either runs a full check or skips it when the
        ' socket can't be made or the connect reports an error.
        While True
            If Not dlgMain.newClient() Then
                g_작업환경.m_b2100사용가능 = True
            Else
                Dim strUpdateInfo As String

                ' The window's labels are set, and its messages pumped, on the window's own thread.
                dlgMain.Invoke(New MethodInvoker(Sub()
                    dlgMain.lbNotice2.Text = "업데이트 검사 중..."
                    dlgMain.lbNotice2.Refresh()
                    Application.DoEvents()
                End Sub))

                ' After connect, the shared flag clsPacket.m_bUpdateError decides the outcome.
                ' When it is set, installation, login and the panel updates are all skipped, and
                ' only lbNotice2 is cleared below.
                m_update.connect(dlgMain.m_remoteEP, m_client)
                If Not clsPacket.m_bUpdateError Then
                    ' Any .new updater already on disk is installed after a good connection and
                    ' before logging in.
                    install만상업데이트()

                    ' Reset comes before login so that a Set left over from the previous pass
                    ' cannot let WaitOne return before this login completes.
                    clsUpdate.m_LoginDone.Reset()
                    m_update.loginToUpdateServer(m_update, False)
                    clsUpdate.m_LoginDone.WaitOne()

                    ' validANO runs only while m_nCheckANoCount is 0. It uses the same Reset,
                    ' call, WaitOne pattern with m_validANoDone, so this thread blocks until
                    ' validation signals.
                    If m_nCheckANoCount = 0 Then
                        m_validANoDone.Reset()
                        dlgMain.validANO()
                        m_validANoDone.WaitOne()
                    End If

                    dlgMain.Invoke(New MethodInvoker(Sub()
                        dlgMain.lbNotice.Text = ""
                        dlgMain.edNoticeContents.Text = ""


                        ' And evaluates both operands. Example: with two queued files and the flag
                        ' True, both panels show, and the notice box gets the source version and
                        ' clsPacket's update contents. With zero files, the alert panel is hidden.
                        If m_update.m_listUpdateFile.Count > 0 And m_b업데이트가능 Then
                            strUpdateInfo = "사용가능한 업데이트가 있습니다."
                            dlgMain.pnlUpdateInfo.Visible = True
                            dlgMain.lbUpdateInfo.Text = strUpdateInfo

                            dlgMain.pnl업데이트알림.Visible = True
                            strMsgSummary = strUpdateInfo
                            dlgMain.lbNotice.Text = strMsgSummary

                            dlgMain.edNoticeContents.Text = String.Concat("업데이트 버전: ", clsUpdate.m_strSourceManSangVersion, ControlChars.CrLf, _
                                                                          "요약 내용: ", ControlChars.CrLf, _
                                                                          clsPacket.m_strUpdateContents)

                        ElseIf m_b업데이트가능 Then
                            dlgMain.pnl업데이트알림.Visible = False

                            strMsgSummary = "사용가능한 업데이트가 없습니다."
                            dlgMain.lbNotice2.Text = strMsgSummary
                        End If


                        ' Runs in the same UI call as the branch above, so the no-update text
                        ' written to lbNotice2 is replaced by this completion text before it is
                        ' painted.
                        dlgMain.lbNotice2.Text = "업데이트 검사 완료."
                    End Sub))
                    ' Set from the worker thread, outside Invoke, after each completed check.
                    dlgMain.m_bExplicitUpdateCheck = False

                    System.Threading.Thread.Sleep(200)
                    m_update.logout()
                    m_update.close()
                    ' The five-second pause keeps the completion text on screen before the next
                    ' Invoke clears it.
                    System.Threading.Thread.Sleep(5000)

                    dlgMain.Invoke(New MethodInvoker(Sub()
                        If dlgMain.lbNotice2.Text <> "" Then
                            dlgMain.lbNotice2.Text = ""
                        End If
                    End Sub))
                End If

                ' Runs on every pass where a socket was made, so lbNotice2 is blank whether the
                ' connect succeeded or not.
                dlgMain.Invoke(New MethodInvoker(Sub() dlgMain.lbNotice2.Text = ""))
            End If

            '2시간마다 메시지 확인한다.
            Dim DelayTick As Long = 60 * 60 * 2
            System.Threading.Thread.Sleep(CInt(DelayTick * 1000))
        End While
    End Sub

    Private Sub display일시()
        ' The "u" pattern prints yyyy-MM-dd HH:mm:ss followed by Z without converting a DateTime
        ' to UTC. Dropping the Z leaves the local time without a misleading suffix.
        StatusBar2.Panels(3).Text = Date.Now.ToString("u").Replace("Z", "")
    End Sub
#Region " ======================  Form 환경설정 저장/읽기 =================== "
    ''' <summary>
    ''' Stores the current bounds under keys scoped by getScrId(ScreenId). loadFormConfig reads the
    ''' same four keys back and resets out-of-range values.
    ''' </summary>
    Private Sub saveFormConfig()

        '윈도우 위치 및 크기 저장
        cls환경설정.setConfigString폴더별("Left", CStr(Left), getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("Top", CStr(Top), getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("Width", CStr(Width), getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("Height", CStr(Height), getScrId(ScreenId))
    End Sub

    Private Sub loadFormConfig()

        '윈도우 위치 및 크기 복원
        Dim value As Integer = CInt(checknull(cls환경설정.getConfigString폴더별("Left", getScrId(ScreenId)), "N"))
        ' Left must be 0 to 1023 and also less than the primary screen width, otherwise it becomes
        ' 0. For example, a saved 1500 becomes 0 even on a 1920-pixel screen.
        If value < 0 Or value >= 1024 Then
            value = 0
        End If
        If value >= Screen.PrimaryScreen.Bounds.Width Then
            value = 0
        End If
        Left = value

        value = CInt(checknull(cls환경설정.getConfigString폴더별("Top", getScrId(ScreenId)), "N"))
        ' Top must be 0 to 699 and below the primary screen height. A saved 750, or a negative
        ' value, becomes 0.
        If value < 0 Or value >= 700 Then
            value = 0
        End If
        If value >= Screen.PrimaryScreen.Bounds.Height Then
            value = 0
        End If
        Top = value

        value = CInt(checknull(cls환경설정.getConfigString폴더별("Width", getScrId(ScreenId)), "N"))
        ' Any width of 300 or less becomes 1100. For example, 250 becomes 1100 while 301 is kept.
        If value <= 0 Or value <= 300 Then
            value = 1100
        End If
        Width = value

        value = CInt(checknull(cls환경설정.getConfigString폴더별("Height", getScrId(ScreenId)), "N"))
        ' Any height of 200 or less becomes 700.
        If value <= 0 Or value <= 200 Then
            value = 700
        End If
        Height = value
    End Sub
#End Region
    '-----------------------------------------------------------------------
    Private Sub initFirst()

        set윈도우제목(Me, ScreenId)

        ' threadCheckUpdate_Method reaches the form only through dlgMain, so this assignment must
        ' happen before that thread starts.
        dlgMain = Me
        m_frmMain = Me

        loadFormConfig()

        dt작업일자.Value = DateTime.Now
        ' The shared work environment receives the same date the picker shows, so both start on
        ' today.
        g_작업환경.set작업일자(dt작업일자.Value)

        dt시작일자.Value = DateTime.Now
        dt종료일자.Value = dt시작일자.Value

        dt시작일자_작업로그.Value = DateTime.Now
        ' The log end date copies dt시작일자 rather than the log start date. Both were just set to
        ' Now, so they fall on the same day.
        dt종료일자_작업로그.Value = dt시작일자.Value


        ' The update and licence panels start hidden. threadCheckUpdate_Method shows the update
        ' panels only when files are queued.
        pnl업데이트알림.Visible = False
        lbNotice.Text = ""
        edNoticeContents.Text = ""

        pnlUpdateInfo.Visible = False
        lbUpdateInfo.Text = ""

        pnl라이센스안내.Visible = False

        initSpread()
    End Sub
    '-----------------------------------------------------------------------
    Private Sub set배경색상()
        Dim sheet As FarPoint.Win.Spread.SheetView

        ' Each sheet gets the shared spread colour on its column header, row header and corner,
        ' while the gray area past the last cell is white. The local variable is reused for the
        ' next sheet.
        sheet = spread사내게시판.ActiveSheet
        sheet.ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
        sheet.RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
        sheet.SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
        sheet.GrayAreaBackColor = Color.White
        sheet = Nothing


        sheet = spread작업통계.ActiveSheet
        sheet.ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
        sheet.RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
        sheet.SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
        sheet.GrayAreaBackColor = Color.White
        sheet = Nothing

        sheet = spread작업상태.ActiveSheet
        sheet.ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
        sheet.RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
        sheet.SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
        sheet.GrayAreaBackColor = Color.White
        sheet = Nothing

        sheet = spread시재.ActiveSheet
        sheet.ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
        sheet.RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
        sheet.SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
        sheet.GrayAreaBackColor = Color.White
        sheet = Nothing

        pnl사내게시판_검색조건.BackColor = g_작업환경.검색조건_배경색상
        pnl사내게시판_제목.BackColor = g_작업환경.윈도우_배경색상

        pnl작업상태_검색조건.BackColor = g_작업환경.검색조건_배경색상

        pnl작업로그_검색조건.BackColor = g_작업환경.검색조건_배경색상
    End Sub
    '-----------------------------------------------------------------------
#Region " ==============  스프레드 관련 ============== "
    Private Sub initSpread()

        ' One instance of each cell type is assigned to many columns, so changing one of them
        ' later would change every column that uses it.
        Dim celltypeText As New FarPoint.Win.Spread.CellType.TextCellType
        Dim celltypeCheckbox As New FarPoint.Win.Spread.CellType.CheckBoxCellType
        ' ThreeState False limits the checkbox to checked and unchecked.
        celltypeCheckbox.ThreeState = False

        Dim celltypeNumber As New FarPoint.Win.Spread.CellType.NumberCellType
        setNumCellValue(celltypeNumber, 0)

        Dim celltypeInteger As New FarPoint.Win.Spread.CellType.NumberCellType
        celltypeInteger.DecimalPlaces = 0

        '스프레드 초기화
        Dim celltypeRowHeader As New FarPoint.Win.Spread.CellType.TextCellType
        ' The same row-header cell type instance is shared by all five sheets.
        spread사내게시판.ActiveSheet.RowHeader.DefaultStyle.CellType = celltypeRowHeader
        spread시재.ActiveSheet.RowHeader.DefaultStyle.CellType = celltypeRowHeader
        spread작업로그.ActiveSheet.RowHeader.DefaultStyle.CellType = celltypeRowHeader
        spread작업상태.ActiveSheet.RowHeader.DefaultStyle.CellType = celltypeRowHeader
        spread작업통계.ActiveSheet.RowHeader.DefaultStyle.CellType = celltypeRowHeader

        Dim i As Integer = 0
        Dim spread As FarPoint.Win.Spread.FpSpread
        For i = 0 To spread작업상태.ActiveSheet.ColumnCount - 1
            spread작업상태.ActiveSheet.Columns.Item(i).CellType = celltypeText
            spread작업상태.ActiveSheet.Columns.Item(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Next


        With spread사내게시판.ActiveSheet
            ' Every column first gets the text type. The assignments after the loop then override
            ' specific columns, so they must stay after it, and they assume the sheet has at least
            ' 15 columns.
            For i = 0 To .ColumnCount - 1
                .Columns.Item(i).CellType = celltypeText
                .Columns.Item(i).AllowAutoSort = True
                .Columns.Item(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            .Columns.Item(0).CellType = celltypeNumber
            .Columns.Item(13).CellType = celltypeCheckbox
            .Columns.Item(10).CellType = celltypeCheckbox
            .Columns.Item(11).CellType = celltypeCheckbox
            .Columns.Item(12).CellType = celltypeCheckbox
            .Columns.Item(14).CellType = celltypeCheckbox

            ' Column 0 is assigned twice, and this zero-decimal type is the one that stays. The
            ' column is then hidden.
            .Columns.Item(0).CellType = celltypeInteger


            ' The column's visibility follows the checkbox state at initialisation only.
            .Columns.Item(3).Visible = chk사내게시판_등록시간.Checked
            .Columns.Item(0).Visible = False

            ' The field is routed through a local and assigned back, so a replacement that
            ' spread키재정의 makes to its argument reaches spread사내게시판.
            spread = spread사내게시판
            spread키재정의(spread, True)
            spread사내게시판 = spread
        End With
    End Sub
#End Region
    '-----------------------------------------------------------------------
    Private Sub init사내게시판_검색조건()

        scb사내게시판_자료종류.Text = "전체"

        Dim intDay As Integer = 0
        intDay = g_작업환경.사내게시판_검색일수
        If intDay = 0 Then
            ' A stored day count of 0 falls back to 3.
            intDay = 3
        End If
        ' The window is centred on now. With 3 days it runs from Now minus 3 days to Now plus 3
        ' days, six days in all.
        sdt사내게시판_시작일자.Value = DateTime.Now.Subtract(New System.TimeSpan(intDay, 0, 0, 0))
        sdt사내게시판_종료일자.Value = DateTime.Now.Add(New System.TimeSpan(intDay, 0, 0, 0))
        sed사내게시판_검색어.Text = ""
        sed사내게시판_자료개수.Text = ""
    End Sub
    '-----------------------------------------------------------------------
    Private Sub init사내게시판_DialogItems()
        '사내게시판Dialogs의 초기화
        cb사내게시판_자료종류.Text = cls사내게시판.get자료종류명2_공지사항()
        ed사내게시판_대상자.Text = "전체"
        ed사내게시판_참조자.Text = ""
        chk사내게시판_항상표시.Checked = False
        chk사내게시판_완료여부.Checked = False
        chk사내게시판_보류여부.Checked = False
        chk사내게시판_취소여부.Checked = False
        chk사내게시판_폐기여부.Checked = False

        ed사내게시판_제목.Text = ""
        dt사내게시판_등록일자.Value = DateTime.Now
        dt사내게시판_등록시간.Value = DateTime.Now
        dt사내게시판_예정일시.Value = DateTime.Now

        ed사내게시판_완료일시.Text = ""
        ed사내게시판_폐기자.Text = ""
        ed사내게시판_폐기일시.Text = ""

        ed사내게시판_내용.Text = ""
    End Sub
    '-----------------------------------------------------------------------
    Private Sub set사내게시판_DialogItems()

        '사내게시판Dialogs의 설정
        Dim bChecked As Boolean
        Dim strDateTime As String
        With m_게시판

            ' Flags on m_게시판 are stored as the strings "1" and "0". Any value other than "1",
            ' including an empty string, leaves the checkbox unchecked.
            cb사내게시판_자료종류.Text = cls사내게시판.get자료종류명2(.자료종류)
            ed사내게시판_대상자.Text = .대상자
            ed사내게시판_참조자.Text = .참조자

            bChecked = False
            If .항상표시 = "1" Then
                bChecked = True
            End If
            chk사내게시판_항상표시.Checked = bChecked

            bChecked = False
            If .완료여부 = "1" Then
                bChecked = True
            End If
            chk사내게시판_완료여부.Checked = bChecked

            bChecked = False
            If .보류여부 = "1" Then
                bChecked = True
            End If
            chk사내게시판_보류여부.Checked = bChecked


            bChecked = False
            If .취소여부 = "1" Then
                bChecked = True
            End If
            chk사내게시판_취소여부.Checked = bChecked

            bChecked = False
            If .폐기여부 = "1" Then
                bChecked = True
            End If
            chk사내게시판_폐기여부.Checked = bChecked

            ed사내게시판_제목.Text = .제목

            dt사내게시판_등록일자.Value = .등록일자
            dt사내게시판_등록시간.Value = .등록일시
            dt사내게시판_예정일시.Value = .예정일시

            strDateTime = ""
            If .완료여부 = "1" Then
                ' Shown only when the record is complete, in the "u" pattern without Z.
                ' get사내게시판_DialogItems later parses this text back with DateTime.Parse.
                strDateTime = .완료일시.ToString("u").Replace("Z", "")
            End If
            ed사내게시판_완료일시.Text = strDateTime

            ed사내게시판_폐기자.Text = .폐기자

            strDateTime = ""
            If .폐기여부 = "1" Then
                strDateTime = .폐기일시.ToString("u").Replace("Z", "")
            End If
            ed사내게시판_폐기일시.Text = strDateTime

            ed사내게시판_내용.Text = .내용
        End With
    End Sub
    '-----------------------------------------------------------------------
    Private Sub get사내게시판_DialogItems()

        Dim strDateTime As String
        With m_게시판

            ' An ID of 0 means a new record, so initData resets it before the dialog values are
            ' copied in.
            If .ID = 0 Then
                .initData()
            End If

            ' The author is filled only when empty, so saving an existing post keeps its original
            ' author.
            If .등록자 = "" Then
                .등록자 = g_작업환경.작업자아이디
            End If

            ' The combo's Value is stored, while set사내게시판_DialogItems writes the combo's Text.
            .자료종류 = CStr(cb사내게시판_자료종류.Value)
            .대상자 = ed사내게시판_대상자.Text
            .참조자 = ed사내게시판_참조자.Text

            .항상표시 = "0"
            If chk사내게시판_항상표시.Checked = True Then
                .항상표시 = "1"
            End If

            .완료여부 = "0"
            If chk사내게시판_완료여부.Checked = True Then
                .완료여부 = "1"
            End If

            .보류여부 = "0"
            If chk사내게시판_보류여부.Checked = True Then
                .보류여부 = "1"
            End If

            .취소여부 = "0"
            If chk사내게시판_취소여부.Checked = True Then
                .취소여부 = "1"
            End If

            .폐기여부 = "0"
            If chk사내게시판_폐기여부.Checked = True Then
                .폐기여부 = "1"
            End If

            ' Title and content pass through DatabaseManager.EStr before storage. The other text
            ' fields are stored as typed.
            .제목 = DatabaseManager.EStr(ed사내게시판_제목.Text)
            .내용 = DatabaseManager.EStr(ed사내게시판_내용.Text)

            .등록일자 = dt사내게시판_등록일자.Value
            .등록일시 = dt사내게시판_등록시간.Value
            .예정일시 = dt사내게시판_예정일시.Value

            If .완료여부 = "1" Then
                strDateTime = ed사내게시판_완료일시.Text
                ' Empty text becomes "0001-01-01", which parses to DateTime.MinValue. Text that is
                ' not a date makes DateTime.Parse throw FormatException, which is not caught here.
                If strDateTime = "" Then
                    strDateTime = "0001-01-01"
                End If

                .완료일시 = DateTime.Parse(strDateTime)
            End If
            If .폐기여부 = "1" Then
                ' The disposal fields, like the completion time above, are written only when the
                ' flag is "1". Otherwise the record keeps its earlier values.
                .폐기자 = ed사내게시판_폐기자.Text

                strDateTime = ed사내게시판_폐기일시.Text
                If strDateTime = "" Then
                    strDateTime = "0001-01-01"
                End If

                .폐기일시 = DateTime.Parse(strDateTime)
            End If
        End With
    End Sub

    '-----------------------------------------------------------------------
    Private Sub initDialogItems()
        ' Clears the status text, shows the current time, sets the log limit to 300 and then
        ' applies the bulletin-board search and dialog defaults.
        StatusBar2.Panels(0).Text = ""
        display일시()

        ed검색어.Text = ""
        ed검색어_작업로그.Text = ""


        ed작업내용_작업로그.Text = ""
        ed최대개수_작업로그.Text = "300"

        init사내게시판_검색조건()
        init사내게시판_DialogItems()
    End Sub
    '-----------------------------------------------------------------------
    Private Sub set플러그인사용여부()
        ' m_bDoEvents is saved and turned off during the toolbar changes, then restored after the
        ' Try, so it is restored even when an exception is caught.
        Dim old_bDoEvents As Boolean = m_bDoEvents


        Dim bUsePlugin As Boolean = False
        Try
            m_bDoEvents = False


            ToolbarManager.Enabled = False
            ToolbarManager.ActiveTool = Nothing

            ' Tool keys are built by getScrId from screen labels. Any exception in this block goes
            ' to disErrMsg and leaves the tools after the failing line unchanged.
            Dim TOOL_KEY_DIOMALL As String = getScrId("2810-디어몰 매출관리")
            Dim TOOL_KEY_SHOPKILLER As String = getScrId("2820-샵킬러 매입/매출관리")
            Dim TOOL_KEY_GMARKET As String = getScrId("2910-G마켓 매출관리")
            Dim TOOL_KEY_DANAWA As String = getScrId("2920-다나와 매출관리")
            Dim TOOL_KEY_ENURI As String = getScrId("2930-에누리 매출관리")

            Dim TOOL_KEY_매입거래일괄처리 As String = getScrId("2010-매입거래 일괄처리")
            Dim TOOL_KEY_매출거래일괄처리 As String = getScrId("2020-매출거래 일괄처리")

            Dim TOOL_KEY_AS관리대장 As String = getScrId("2200-A/S 관리대장")

            bUsePlugin = False
            bUsePlugin = True
            ' bUsePlugin is True here, so the tool is both enabled and shown.
            ToolbarManager.Tools(TOOL_KEY_DANAWA).SharedProps.Enabled = bUsePlugin
            ToolbarManager.Tools(TOOL_KEY_DANAWA).SharedProps.Visible = bUsePlugin


            bUsePlugin = False
            bUsePlugin = True

            ToolbarManager.Tools(TOOL_KEY_매입거래일괄처리).SharedProps.Enabled = bUsePlugin
            ToolbarManager.Tools(TOOL_KEY_매출거래일괄처리).SharedProps.Enabled = bUsePlugin

            ' The explorer-bar items 2010 and 2020 in group 2000 follow the same flag as the two
            ' batch-processing tools.
            If bUsePlugin = True Then
                ExplorerBar.Groups("2000").Items("2010").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                ExplorerBar.Groups("2000").Items("2020").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
            Else
                ExplorerBar.Groups("2000").Items("2010").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                ExplorerBar.Groups("2000").Items("2020").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
            End If


            bUsePlugin = True
            ToolbarManager.Tools(TOOL_KEY_DIOMALL).SharedProps.Enabled = bUsePlugin
            ToolbarManager.Tools(TOOL_KEY_SHOPKILLER).SharedProps.Enabled = bUsePlugin


            bUsePlugin = True
            ToolbarManager.Tools(TOOL_KEY_AS관리대장).SharedProps.Enabled = bUsePlugin

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Sits after Try/Catch, so the toolbar is re-enabled even when a key lookup fails.
        ToolbarManager.Enabled = True
        m_bDoEvents = old_bDoEvents
    End Sub
    '-----------------------------------------------------------------------
End Class
