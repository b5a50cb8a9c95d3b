' Handles the settings form's database actions, backup restore, server password and port changes,
' and plugin key checks. Nearly every handler returns at once while m_bDoEvents is False;
' launch8110 clears that flag while a restore reloads the form, so events raised during the reload
' are ignored. The three database-file links form a small state machine: attaching enables only
' detach, detaching enables rename and re-attach, and renaming disables all three. Every key check
' follows one pattern: it validates the key and, on success, stores it in g_작업환경, writes it to
' spread회사환경, enables btn적용 and hides its button, which the matching ValueChanged handler shows
' again. A port change closes the open DB connections, stops the local SQL Server service,
' rewrites the port and restarts the service.
Imports Microsoft.VisualBasic.Compatibility
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win

Partial Public Class EnvironmentSettingsForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

#End Region

    '### 클래스의 공개변수를 선언합니다.

    Private Sub process만상DB연결()
        ' Attaches the database file named by g_작업환경.DB명. The config-load flags are set and the
        ' form closed only when both the attach and process연결시험 succeed.
        If cls자료관리.attach만상DB파일(g_작업환경.DB명) Then
            chkDB생성포함.Checked = False

            ' After an attach only detaching is offered; the detach and rename handlers switch
            ' these links again.
            llb기존만상DB연결하기.Enabled = False
            llb만상DB분리하기.Enabled = True
            llb분리DB파일명변경.Enabled = False
            ' If the connection test fails, the method ends without a message and leaves detach
            ' enabled, so the user can undo the attach.
            If process연결시험() Then
                m_bCanLoadConfig = True
                m_bFirstRun = False
                ' The shared settings are copied into the dialog only when the error-tolerant read
                ' succeeds; a failed read still lets the success message and Close run.
                If g_작업환경.환경설정.get공용환경값_오류무시(g_작업환경) Then
                    Call setDialogItems_공용환경()
                End If
                MsgBox("만상DB가 정상적으로 연결되었습니다." & vbCrLf & vbCrLf & _
                "만상이 종료된 후에 다시 실행하여 주십시오." & vbCrLf & vbCrLf & _
                "[확인] 버튼을 클릭하면 만상이 종료됩니다.", MsgBoxStyle.Information)

                Me.Close()
            End If
        Else
            MsgBox("기존 만상DB를 연결하지 못하였습니다.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub llb기존만상DB연결하기_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb기존만상DB연결하기.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        process만상DB연결()
    End Sub

    Private Sub btn기본값_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn기본값.Click
        If Not m_bDoEvents Then Exit Sub

        ' Resets the dialog to the MSSQL defaults: it copies the MSSQL value set, marks this as a
        ' first run with a local config rebuild, and then refills the controls.
        g_작업환경.환경설정.변수값복사("MSSQL")
        g_작업환경.DB종류 = "MSSQL"
        m_bFirstRun = True
        m_bCanLoadConfig = False
        m_bInitLocalConfig = True
        setDialogItems()

        ' Assigned again after setDialogItems, so the value written to the spread below is MSSQL
        ' whatever setDialogItems left there.
        g_작업환경.DB종류 = "MSSQL"
        ' The port falls back in three steps: the per-folder "DB서버포트" setting, then getMSDEPort,
        ' then "1435". Trim makes a whitespace-only value count as empty, so an empty setting and
        ' an empty reported port give "1435".
        Dim strDB포트 As String = Trim(cls환경설정.getConfigString폴더별("DB서버포트", ""))
        If strDB포트 = "" Then
            strDB포트 = Trim(cls시스템환경.getMSDEPort())
        End If
        If strDB포트 = "" Then
            strDB포트 = "1435"
        End If

        g_작업환경.DB포트 = strDB포트
        g_작업환경.DB명 = "mansangr2"

        ' Mirrors the defaults into the personal settings spread and the port box, and re-enables
        ' the password menu item, the port menu item and the password view link.
        updateSpreadValue(spread개인환경, "DB종류", g_작업환경.DB종류)
        updateSpreadValue(spread개인환경, "DB포트", g_작업환경.DB포트)
        updateSpreadValue(spread개인환경, "DB명", g_작업환경.DB명)
        edDB_포트.Text = g_작업환경.DB포트
        pmDB서버암호변경.Enabled = True
        pmDB서버포트변경.Enabled = True
        llbDB서버암호보기.Enabled = True

    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If Not m_bDoEvents Then Exit Sub
        ' Opens the key-request page in the default browser through the shell.
        System.Diagnostics.Process.Start("http://www.plugin-shop.example/MyPage/code_preinsert.asp")
    End Sub

    Private Sub btnG마켓인증키확인_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnG마켓인증키확인.Click
        If Not m_bDoEvents Then Exit Sub
        ' Key checks need the required user fields first. The key, ed사업자번호 and ed상호 are trimmed
        ' and passed together to valid인증키1.
        If Not check사용자필수항목() Then Exit Sub

        If Trim(edG마켓인증키.Text) = "" Then
            MsgBox("G마켓인증키가 입력되지 않았습니다.", MsgBoxStyle.Critical)
            edG마켓인증키.Focus()
            Exit Sub
        End If

        If Not g_작업환경.환경설정.valid인증키1(Trim(ed사업자번호.Text), Trim(ed상호.Text), Trim(edG마켓인증키.Text)) Then
            MsgBox("G마켓인증키가 올바르지 않습니다.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The trimmed key is stored and btn적용 is enabled so it can be saved. The button stays
        ' hidden until the key box changes again.
        g_작업환경.플러그인_G마켓인증키 = Trim(edG마켓인증키.Text)
        updateSpreadValue(spread회사환경, "플러그인_G마켓인증키", g_작업환경.플러그인_G마켓인증키)
        btn적용.Enabled = True

        MsgBox("G마켓인증키가 확인되었습니다. 올바른 G마켓인증키입니다.", MsgBoxStyle.Information)
        btnG마켓인증키확인.Visible = False
    End Sub

    ''' <summary>
    ''' Same flow as the key check above, validated with valid인증키2 and saved under "플러그인_다나와인증키".
    ''' </summary>
    Private Sub btn다나와인증키확인_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn다나와인증키확인.Click
        If Not m_bDoEvents Then Exit Sub
        If Not check사용자필수항목() Then Exit Sub

        If Trim(ed다나와인증키.Text) = "" Then
            MsgBox("다나와인증키가 입력되지 않았습니다.", MsgBoxStyle.Critical)
            ed다나와인증키.Focus()
            Exit Sub
        End If

        If Not g_작업환경.환경설정.valid인증키2(Trim(ed사업자번호.Text), Trim(ed상호.Text), Trim(ed다나와인증키.Text)) Then
            MsgBox("다나와인증키가 올바르지 않습니다.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        g_작업환경.플러그인_다나와인증키 = Trim(ed다나와인증키.Text)
        updateSpreadValue(spread회사환경, "플러그인_다나와인증키", g_작업환경.플러그인_다나와인증키)
        btn적용.Enabled = True

        MsgBox("다나와인증키가 확인되었습니다. 올바른 다나와인증키입니다.", MsgBoxStyle.Information)
        btn다나와인증키확인.Visible = False
    End Sub

    ''' <summary>
    ''' Same flow again, validated with valid인증키3 and saved under "플러그인_에누리인증키".
    ''' </summary>
    Private Sub btn에누리인증키확인_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn에누리인증키확인.Click
        If Not m_bDoEvents Then Exit Sub
        If Not check사용자필수항목() Then Exit Sub

        If Trim(ed에누리인증키.Text) = "" Then
            MsgBox("에누리인증키가 입력되지 않았습니다.", MsgBoxStyle.Critical)
            ed에누리인증키.Focus()
            Exit Sub
        End If

        If Not g_작업환경.환경설정.valid인증키3(Trim(ed사업자번호.Text), Trim(ed상호.Text), Trim(ed에누리인증키.Text)) Then
            MsgBox("에누리인증키가 올바르지 않습니다.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        g_작업환경.플러그인_에누리인증키 = Trim(ed에누리인증키.Text)
        updateSpreadValue(spread회사환경, "플러그인_에누리인증키", g_작업환경.플러그인_에누리인증키)
        btn적용.Enabled = True

        MsgBox("에누리인증키가 확인되었습니다. 올바른 에누리인증키입니다.", MsgBoxStyle.Information)
        btn에누리인증키확인.Visible = False
    End Sub

    Private Sub llb만상DB분리하기_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb만상DB분리하기.LinkClicked
        If Not m_bDoEvents Then Exit Sub

        ' A successful detach offers rename and re-attach. On failure only rename is disabled and
        ' the other links keep their state.
        If cls자료관리.detach만상DB파일(g_작업환경.DB명) Then
            llb만상DB분리하기.Enabled = False
            llb분리DB파일명변경.Enabled = True
            llb기존만상DB연결하기.Enabled = True
            MsgBox("만상DB가 정상적으로 분리되었습니다.", MsgBoxStyle.Information)
        Else
            llb분리DB파일명변경.Enabled = False
            MsgBox("만상DB를 분리하지 못하였습니다.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub llb분리DB파일명변경_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb분리DB파일명변경.LinkClicked
        If Not m_bDoEvents Then Exit Sub

        ' After a rename all three file links are disabled, so none of these actions is offered
        ' again in this session.
        If cls자료관리.rename만상DB파일(g_작업환경.DB명) Then
            llb기존만상DB연결하기.Enabled = False
            llb만상DB분리하기.Enabled = False
            llb분리DB파일명변경.Enabled = False
            MsgBox("분리된 DB파일명을 정상적으로 변경하였습니다", MsgBoxStyle.Information)
        Else
            MsgBox("분리된 DB파일명을 변경하지 못하였습니다.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Restores a backup over the current database. It runs only when MSDE is in use and asks for
    ''' confirmation twice, once before and once after a file is picked.
    ''' </summary>
    Public Sub launch8110()
        If Not g_작업환경.검사_MSDE사용여부() Then
            MsgBox(String.Format("이 {0}은(는) MSDE(Microsoft SQL Server Desktop Engine)를" & vbCrLf & _
            "사용하는 경우에만 지원합니다." & vbCrLf, "자료복원 기능"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If MsgBox("주의!!!" & vbCrLf & vbCrLf & _
        "백업된 자료를 복원하는 작업입니다. 이 작업을 실행하면" & vbCrLf & _
        "기존 만상 DB를 삭제한 후 백업본으로 복원합니다." & vbCrLf & _
        "그러므로 기존 DB는 사용할 수 없게됩니다." & vbCrLf & vbCrLf & _
        "복원 작업을 실행하시겠습니까?", MsgBoxStyle.Exclamation + vbYesNo) <> vbYes Then
            Exit Sub
        End If

        Dim is백업복원 As Boolean
        Dim str선택파일 As String
        Dim fileDialog As OpenFileDialog

        str선택파일 = ""
        is백업복원 = False

        fileDialog = New OpenFileDialog
        With fileDialog
            .DefaultExt = ""
            ' Setting FileName to the backup folder with a "*.*" pattern opens the dialog in that
            ' folder. A cancel leaves str선택파일 empty and the method does nothing more.
            .FileName = cls작업환경.백업저장폴더 & "\*.*"
            If .ShowDialog = DialogResult.OK Then
                str선택파일 = .FileName
            End If
        End With

        If str선택파일 <> "" Then
            If MsgBox("최종 확인 !" & vbCrLf & "자료를 복원하면 기존자료는 삭제됩니다." & vbCrLf & vbCrLf & _
            "정말로 복원하시겠습니까?" _
            , vbQuestion + vbYesNo) = vbYes Then
                Try
                    Dim 복원처리 As cls자료관리

                    ' Handlers are muted while the restore runs and the dialog reloads, and
                    ' m_bDoEvents is set back to True after the Try on both the success and the
                    ' exception path.
                    m_bDoEvents = False
                    Me.Cursor = Cursors.WaitCursor
                    복원처리 = New cls자료관리(ScreenId)
                    ' After a successful restore the current settings are saved first, then
                    ' reloaded with first-run off and loading allowed. setDialogItems runs only if
                    ' that reload returns True.
                    If 복원처리.restore(str선택파일) Then
                        Me.Cursor = Cursors.Default
                        m_bFirstRun = False
                        m_bCanLoadConfig = True
                        Call process저장하기()
                        is백업복원 = g_작업환경.환경설정.get환경설정값(g_작업환경, m_bFirstRun, m_bCanLoadConfig)
                        If is백업복원 Then
                            is백업복원 = setDialogItems()
                        End If
                    End If
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    MsgBox(ex.ToString, MsgBoxStyle.Critical)
                End Try
                Me.Cursor = Cursors.Default
                m_bDoEvents = True
            End If
        End If

        Exit Sub
    End Sub

    Private Sub llb자료복원_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb자료복원.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        Call launch8110()
    End Sub

    Private Sub do암호및포트보기()
        ' Shows the decoded server password and the port, with the same config-then-getMSDEPort
        ' fallback as btn기본값 but no fixed default, so the port can show as empty brackets.
        Dim str암호 As String = cls환경설정.getConfigString폴더별WithDecode("DB서버암호")

        Dim str포트 As String = Trim(cls환경설정.getConfigString폴더별("DB서버포트", ""))
        If str포트 = "" Then
            str포트 = Trim(cls시스템환경.getMSDEPort())
        End If

        MsgBox("DB서버암호=[" & str암호 & "]" & vbCrLf & _
        "DB서버포트=[" & str포트 & "]", MsgBoxStyle.Information)
    End Sub

    Private Sub llbDB서버암호보기_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbDB서버암호보기.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        Call do암호및포트보기()
    End Sub

    ''' <summary>
    ''' Refreshes the settings with get설정값 and then requires g_작업환경.DB서버 to be a local IP. The
    ''' password and port changes both start with this check.
    ''' </summary>
    Function validIP() As Boolean
        Call get설정값()
        If Not cls환경설정.IsLocalIP(g_작업환경.DB서버) Then
            MsgBox("선택한 작업은 이 컴퓨터에 설치된 DB서버(MSDE)에만 해당됩니다." & vbCrLf & _
            "다른 컴퓨터에 MSDE가 설치된 경우 그 컴퓨터에서 이 작업을" & vbCrLf & _
            "실행하십시오.", MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function

    Private Sub pmDB서버암호변경_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pmDB서버암호변경.Click
        If Not m_bDoEvents Then Exit Sub
        If Not validIP() Then Exit Sub
        ' A password change also needs checkDB서버연결 to pass; otherwise the user is asked to run the
        ' connection test first.
        If Not checkDB서버연결() Then
            MsgBox("연결테스트 작업이 필요합니다. 먼저 <연결테스트>를 수행하십시오.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim str_pass As String
        Try
            Dim itm0091 As PasswordSetupForm
            itm0091 = New PasswordSetupForm
            With itm0091
                .ShowDialog()
                If .m_bSuccess Then
                    str_pass = .m_str암호
                    ' changePassword runs only when the password dialog reports m_bSuccess. The
                    ' message about the saved file appears only when the change returns True.
                    If cls데이터테이블.changePassword(ScreenId, str_pass) Then
                        MsgBox("변경된 암호는 [" & cls작업환경.백업저장폴더 & "\만상_보안이벤트.txt]" &
                        vbCrLf & "파일에 저장되었습니다. 이 파일을 안전한 곳에 보관하여 주십시오." &
                        vbCrLf & vbCrLf & "보관하신 후에는 반드시 삭제하여 주십시오." &
                        vbCrLf & "삭제후 휴지통을 비우거나 <SHIFT>키를 누른 상태에서 삭제하여 주십시오.",
                        MsgBoxStyle.Exclamation)
                    End If
                End If
            End With
            itm0091.Dispose()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub pmDB서버포트변경_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pmDB서버포트변경.Click
        If Not m_bDoEvents Then Exit Sub
        If Not validIP() Then Exit Sub

        If MsgBox("이 작업은 DB서버의 포트를 변경하는 작업입니다." & vbCrLf & _
        "이 작업을 수행하면 이 컴퓨터의 DB서버에 연결된" & vbCrLf & _
        "사용자 및 프로그램은 연결이 끊어지게됩니다." & vbCrLf & _
        "그러므로 이 작업을 실행하기 전에 이 컴퓨터의" & vbCrLf & _
        "DB서버에 접속한 모든 작업을 종료하십시오." & vbCrLf & vbCrLf & _
        "이 작업을 실행하시겠습니까?", MsgBoxStyle.Exclamation + vbYesNo) <> vbYes Then
            Exit Sub
        End If

        ' The progress form stays visible while both DB connections are closed, so the service can
        ' be stopped without this program holding them open.
        Dim frm0092 As ProgressForm
        frm0092 = New ProgressForm
        frm0092.setMsg("DB연결을 닫는 중입니다...", False, False)
        frm0092.Show()
        DatabaseManager.closeDB도소매관리()
        DatabaseManager.closeDB작업상태()
        frm0092.Visible = False

        Dim frm0090 As DbPortForm
        frm0090 = New DbPortForm

        Try : With frm0090
                .ShowDialog()
                If .m_bSuccess Then
                    Dim str포트 As String = .m_str포트
                    frm0092.setMsg("MSDE 서비스 중지 중...", False, False) : frm0092.Visible = True
                    Application.DoEvents()
                    ' Targets the Windows service named "MSSQL$" plus the instance name on the
                    ' local machine.
                    Dim sc As New ServiceProcess.ServiceController("MSSQL$" & MSDE기본인스턴스(), "127.0.0.1")

                    sc.Refresh()
                    ' Stop is called only when the service can stop and is not already stopped. A
                    ' service that cannot stop raises an error unless it is already stopped or
                    ' stopping; StopPending falls through to the wait loop.
                    If sc.CanStop AndAlso sc.Status <> ServiceProcess.ServiceControllerStatus.Stopped Then
                        sc.Stop()
                    ElseIf sc.Status <> ServiceProcess.ServiceControllerStatus.Stopped AndAlso sc.Status <> ServiceProcess.ServiceControllerStatus.StopPending Then
                        Throw New InvalidOperationException("MSDE 서비스를 중지할 수 없습니다.")
                    End If
                    Me.Cursor = Cursors.WaitCursor

                    ' Polls with DoEvents so the UI keeps painting, and loops until the Stopped
                    ' status is seen.
                    While sc.Status <> ServiceProcess.ServiceControllerStatus.Stopped
                        Application.DoEvents()
                        sc.Refresh()
                    End While

                    frm0092.setMsg("MSDE 포트를 변경하고 있습니다...", False, False)
                    Application.DoEvents()
                    ' The new port is written to the per-folder config only if changeMSDEPort
                    ' reports success. The service is restarted either way.
                    Dim b포트변경 As Boolean = cls시스템환경.changeMSDEPort(str포트)
                    If b포트변경 Then
                        cls환경설정.setConfigString폴더별("DB서버포트", str포트, "")
                    End If

                    frm0092.setMsg("MSDE 서비스 시작 중...", False, False)
                    Application.DoEvents()
                    sc.Start()
                    ' The wait ends at Running. A drop back to Stopped means the start failed, and
                    ' the throw sends it to the Catch.
                    While sc.Status <> ServiceProcess.ServiceControllerStatus.Running
                        Application.DoEvents()
                        sc.Refresh()
                        If sc.Status = ServiceProcess.ServiceControllerStatus.Stopped Then
                            Throw New InvalidOperationException("MSDE 서비스를 시작하지 못하였습니다.")
                        End If
                    End While

                    ' The port box is updated only after a successful change; a failure is
                    ' reported once the service is running again.
                    If b포트변경 Then
                        frm0092.setMsg("MSDE가 시작되었습니다.", False, False)
                        edDB_포트.Text = str포트
                    Else
                        MsgBox("MSDE 포트를 변경하지 못하였습니다.", MsgBoxStyle.Exclamation)
                    End If

                End If
            End With
        Catch ex As Exception
            frm0092.Visible = False
            Me.Cursor = Cursors.Default
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        ' Reached on both paths, so the dialogs are always disposed and the cursor reset.
        frm0090.Dispose()
        frm0092.Visible = False
        frm0092.Dispose()
        Me.Cursor = Cursors.Default
        Exit Sub
    End Sub

    Private Sub llbDB서버포트보기_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbDB서버포트보기.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        Call do암호및포트보기()
    End Sub

    Private Sub lnkG마켓인증키요청_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If Not m_bDoEvents Then Exit Sub
        ' All three request links show the same cMSG_플러그인_인증키요청 message.
        MsgBox(cMSG_플러그인_인증키요청, MsgBoxStyle.Information)
    End Sub

    Private Sub lnk다나와인증키요청_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If Not m_bDoEvents Then Exit Sub
        MsgBox(cMSG_플러그인_인증키요청, MsgBoxStyle.Information)
    End Sub

    Private Sub lnk에누리인증키요청_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If Not m_bDoEvents Then Exit Sub
        MsgBox(cMSG_플러그인_인증키요청, MsgBoxStyle.Information)
    End Sub

    Private Sub btn독립몰인증키확인_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn독립몰인증키확인.Click
        If Not m_bDoEvents Then Exit Sub
        If Not check사용자필수항목() Then Exit Sub

        If Trim(ed독립몰인증키.Text) = "" Then
            MsgBox("독립몰 인증키가 입력되지 않았습니다.", MsgBoxStyle.Critical)
            ed독립몰인증키.Focus()
            Exit Sub
        End If

        ' Validated with valid인증키4; the spread key written below is "플러그인_독립몰연동인증키", which differs
        ' from the g_작업환경 field name.
        If Not g_작업환경.환경설정.valid인증키4(Trim(ed사업자번호.Text), Trim(ed상호.Text), Trim(ed독립몰인증키.Text)) Then
            MsgBox("독립몰 인증키가 올바르지 않습니다.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        g_작업환경.플러그인_독립몰인증키 = Trim(ed독립몰인증키.Text)
        updateSpreadValue(spread회사환경, "플러그인_독립몰연동인증키", g_작업환경.플러그인_독립몰인증키)
        btn적용.Enabled = True

        MsgBox("독립몰 인증키가 확인되었습니다. 올바른 인증키입니다.", MsgBoxStyle.Information)
        btn독립몰인증키확인.Visible = False

    End Sub

    Private Sub UltraLabel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UltraLabel2.Click

    End Sub

    ''' <summary>
    ''' Editing a key box shows and enables its check button again, so the new value can be checked.
    ''' This is skipped while m_bDoEvents is False.
    ''' </summary>
    Private Sub ed인증키_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed인증키.ValueChanged
        If Not m_bDoEvents Then Exit Sub
        btn인증키확인.Visible = True
        btn인증키확인.Enabled = True
    End Sub

    Private Sub ed독립몰인증키_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed독립몰인증키.ValueChanged
        If Not m_bDoEvents Then Exit Sub
        btn독립몰인증키확인.Visible = True
        btn독립몰인증키확인.Enabled = True
    End Sub

    Private Sub edG마켓인증키_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edG마켓인증키.ValueChanged
        If Not m_bDoEvents Then Exit Sub
        btnG마켓인증키확인.Visible = True
        btnG마켓인증키확인.Enabled = True
    End Sub

    Private Sub ed다나와인증키_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed다나와인증키.ValueChanged
        If Not m_bDoEvents Then Exit Sub
        btn다나와인증키확인.Visible = True
        btn다나와인증키확인.Enabled = True
    End Sub

    Private Sub ed에누리인증키_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed에누리인증키.ValueChanged
        If Not m_bDoEvents Then Exit Sub
        btn에누리인증키확인.Visible = True
        btn에누리인증키확인.Enabled = True
    End Sub

    Private Sub btn디어몰인증키확인_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn디어몰인증키확인.Click
        If Not m_bDoEvents Then Exit Sub
        If Not check사용자필수항목() Then Exit Sub

        If Trim(ed디어몰인증키.Text) = "" Then
            MsgBox("디어몰인증키가 입력되지 않았습니다.", MsgBoxStyle.Critical)
            ed디어몰인증키.Focus()
            Exit Sub
        End If

        ' Checked with valid인증키2 and saved under "플러그인_디어몰인증키", otherwise the same flow as the
        ' other key checks.
        If Not g_작업환경.환경설정.valid인증키2(Trim(ed사업자번호.Text), Trim(ed상호.Text), Trim(ed디어몰인증키.Text)) Then
            MsgBox("디어몰인증키가 올바르지 않습니다.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        g_작업환경.플러그인_디어몰인증키 = Trim(ed디어몰인증키.Text)
        updateSpreadValue(spread회사환경, "플러그인_디어몰인증키", g_작업환경.플러그인_디어몰인증키)
        btn적용.Enabled = True

        MsgBox("디어몰인증키가 확인되었습니다. 올바른 디어몰인증키입니다.", MsgBoxStyle.Information)
        btn디어몰인증키확인.Visible = False
    End Sub

    Private Sub llb인증키요청_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb인증키요청.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        ' Opens the same key-request page as LinkLabel3_LinkClicked.
        System.Diagnostics.Process.Start("http://www.plugin-shop.example/MyPage/code_preinsert.asp")
    End Sub

    Private Sub spread상품마스터_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spread상품마스터.Click
    End Sub

    Private Sub spread상품분류_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spread상품분류.Click
    End Sub

End Class
