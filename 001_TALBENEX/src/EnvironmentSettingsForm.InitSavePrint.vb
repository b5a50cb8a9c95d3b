' Runs the settings form's startup, save, connection test, table creation, cancel and print paths,
' all reading and writing the shared g_작업환경 object and the connection globals. initForms sets up
' the controls from the operator and server value and, in automatic mode, chains a connection
' test, an optional attach or database and table creation, and then save-and-close. Saving copies
' the text boxes and spread rows into g_작업환경, checks the required DB fields, writes the company
' spread locally or to the server and the personal spread locally, and then reloads the settings.
' chkDB생성포함 is the shared switch: while it is checked, the connection test blanks DB명 so it can
' open a connection before the database exists, and table creation clears it once the database has
' been made. Printing sets up an A4 page and its handlers, and PrintPage draws the company fields
' on one page.
Imports System.Data.Odbc
Partial Public Class EnvironmentSettingsForm
    Inherits System.Windows.Forms.Form

#Region "변수 정의"
    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' Holds the result of the last process저장하기 call, and is cleared when a connection test fails.
    ''' </summary>
    Dim m_bModified As Boolean = False
    ''' <summary>
    ''' When True, initForms opens the regional tab and saving writes the company spread locally
    ''' instead of to the server; successful table creation clears it.
    ''' </summary>
    Public m_bFirstRun As Boolean = False
    ''' <summary>
    ''' Passed to get환경설정값. A successful process연결시험 sets it True only when chkDB생성포함 is unchecked,
    ''' and False otherwise.
    ''' </summary>
    Dim m_bCanLoadConfig As Boolean = True
    Dim m_bInitLocalConfig As Boolean = True
    ''' <summary>
    ''' When True, initForms runs the whole setup without user input, and process테이블생성 skips its
    ''' information messages.
    ''' </summary>
    Public m_bAutoCreateDBTable As Boolean = False
    ''' <summary>
    ''' Set True only when process저장후종료 finishes without failure; process취소 sets it False.
    ''' </summary>
    Public m_bSuccess As Boolean = False
    ''' <summary>
    ''' Kept False while 회사환경변수DB명대입 writes spread cells, and set True afterward.
    ''' </summary>
    Dim m_bDoEvents As Boolean = False
    Dim m_상품필드 As New cls상품마스터_필드정보
    Dim m_상품필드_가져오기 As New cls상품마스터_필드정보_가져오기
    Dim m_거래처필드 As New cls거래처마스터_필드정보
    Dim m_상품분류필드 As New cls상품분류_필드정보("")
    Dim m_상품분류필드_가져오기 As New cls상품분류_필드정보_가져오기("")
    ''' <summary>
    ''' Recomputed by get설정값: True when the DB server value has a non-blank piece after a backslash.
    ''' </summary>
    Dim m_bUseMSDE As Boolean = False
    Dim FSIZE_자료 As Single = 3.2F
#End Region

#Region "Init 화면초기화"
    ''' <summary>
    ''' Returns False when setDialogItems fails or automatic table creation fails, because Exit
    ''' Function returns the function-name value set just below; otherwise it returns bRet.
    ''' </summary>
    Private Function initForms() As Boolean
        Dim bRet As Boolean = True
        Dim bCheck As Boolean
        '화면 초기화
        initForms = False

        cls공통.set윈도우제목(Me, Text)

        '툴팁 설정
        setToolTip()

        ' Starts disabled; process테이블생성 saves first only when this button is enabled.
        btn적용.Enabled = False

        If m_bFirstRun = True Then
            SettingsTabControl.SelectedTab = utp지역환경.Tab
        End If

        disableMSDE관련버튼()

        ' The password and port menus and the password link need a backslash-qualified server; the
        ' restore link also needs an open connection and the administrator login.
        If Trim(cls공통.getSplitValue(g_작업환경.DB서버, "\", 1)) <> "" Then
            pmDB서버암호변경.Enabled = True
            pmDB서버포트변경.Enabled = True

            llbDB서버암호보기.Enabled = True
            If g_odbcConnection IsNot Nothing Then
                If g_odbcConnection.State = ConnectionState.Open Then
                    llb자료복원.Enabled = True
                    If g_작업환경.작업자아이디 <> 관리자ID() Then
                        llb자료복원.Enabled = False
                    End If
                End If
            End If


        End If

        initSpread()

        ' Hidden by default and shown only for the administrator ID or an empty operator ID.
        With btn테이블생성
            .Enabled = False
            .Visible = False
        End With

        Select Case g_작업환경.작업자아이디

            Case 관리자ID(), ""
                With btn테이블생성
                    .Enabled = True
                    .Visible = True
                End With
        End Select

        bRet = setDialogItems()
        If bRet = False Then
            Exit Function
        End If

        ' Automatic setup: read the settings and mark database creation, so connection tests open
        ' at server level with a blank DB명.
        If m_bAutoCreateDBTable = True Then
            get설정값()

            ' Stays True until an existing detached database is attached, which makes the later
            ' creation step unnecessary.
            bCheck = True
            chkDB생성포함.Checked = True

            check기존만상DB()
            If llb기존만상DB연결하기.Enabled = True Then
                If process연결시험() = True Then
                    ' The attach is offered only when the server connection works and no database
                    ' with the configured name exists yet.
                    If cls데이터테이블.existDatabase(ScreenId, g_작업환경.DB명) = False Then
                        MsgBox("이 컴퓨터에서 기존에 사용하던 분리된 만상DB(MSDE사용)를 찾았습니다." _
                        & vbCrLf & "찾은 만상DB는 자동으로 연결됩니다.", MsgBoxStyle.Information)
                        process만상DB연결()
                        bCheck = False
                    End If
                End If
            End If

            ' chkDB생성포함 is still checked here unless an attach happened, so this test again opens
            ' at server level; process테이블생성 then creates the database and clears the check.
            If process연결시험() = True Then
                If bCheck = True Then
                    If cls데이터테이블.existDatabase(ScreenId, g_작업환경.DB명) = False Then
                        bRet = process테이블생성()
                    End If
                End If

                If bRet = False Then
                    Exit Function
                End If

                MsgBox( _
                "만상R2의 초기설정작업이 모두 완료되었습니다." + vbCrLf + vbCrLf + _
                "다른 컴퓨터에 설치된 [MSDE(Microsoft SQL Server Desktop Engine)]" + vbCrLf + _
                ", [Microsoft SQL Server] 또는 [MySQL Server]에 연결하여 만상을 " + vbCrLf + _
                "사용하려면 [환경설정]에서 연결에 필요한 정보를 입력하여 해당 서버" + vbCrLf + _
                "에 접속하십시오. 귀하가 DB서버 관리자가 아니면 귀사의 DB서버 관리" + vbCrLf + _
                "자와 상의 하십시오." + vbCrLf + vbCrLf + _
                "로그인 화면이 표시되면 이전화면에서 입력한 암호를 사용하여 로그인" + vbCrLf + _
                "하십시오." + vbCrLf, MsgBoxStyle.Information)

                ' Saves again and closes the form; m_bSuccess becomes True only if that fully
                ' succeeds.
                process저장후종료()
            End If
        End If

        Return bRet
    End Function
#End Region

    ''' <summary>
    ''' Copies the trimmed company text boxes into the shared company info, which is later saved and
    ''' printed.
    ''' </summary>
    Private Sub get회사정보()
        With g_작업환경.회사정보
            .사업자번호 = Trim(ed사업자번호.Text)
            .상호 = Trim(ed상호.Text)
            .대표자 = Trim(ed대표자.Text)
            .우편번호 = Trim(ed우편번호.Text)
            .주소 = Trim(ed주소.Text)
            .전화 = Trim(ed전화.Text)
            .긴급전화 = Trim(ed긴급전화.Text)
            .팩스 = Trim(ed팩스.Text)
            .업태 = Trim(ed업태.Text)
            .업종 = Trim(ed업종.Text)
            .주요품목 = Trim(ed주요품목.Text)
            .홈페이지 = Trim(ed홈페이지.Text)
            .전자우편 = Trim(ed전자우편.Text)
            .비고 = Trim(ed비고.Text)
            .담당부서명 = Trim(ed담당부서명.Text)
            .담당자명 = Trim(ed담당자명.Text)
            .담당자전화번호 = Trim(ed담당자전화번호.Text)
            .담당자이메일 = Trim(ed담당자이메일.Text)
        End With
    End Sub

    ''' <summary>
    ''' UID and password are copied untrimmed, and the other fields are trimmed. Spread rows are
    ''' read with the name in column 0 and the value in column 1; a blank value leaves the previous
    ''' global value unchanged.
    ''' </summary>
    Private Sub get설정값()
        With g_작업환경
            .DB_UID = edDB_UID.Text
            .DB_PWD = DbPasswordTextBox.Text
            .DB포트 = Trim(edDB_포트.Text)
            .DB명_사업장정보 = Trim(edDB명_사업장정보.Text)
            .DB소유자_사업장정보 = Trim(edDB소유자_사업장정보.Text)
        End With

        Dim bDB종류 As Boolean = False
        Dim bDB서버 As Boolean = False
        ' Starts True because the port comes from edDB_포트, not from the spread, so the early-exit
        ' test waits only for the other three names.
        Dim bDB포트 As Boolean = True
        Dim bDB명 As Boolean = False

        Dim strName As String
        Dim strValue As String

        For i As Integer = 0 To spread개인환경.ActiveSheet.RowCount - 1
            strName = Trim(spread개인환경.ActiveSheet.Cells(i, 0).Text)
            strValue = Trim(spread개인환경.ActiveSheet.Cells(i, 1).Text)

            If strName = "DB종류" And strValue <> "" Then
                bDB종류 = True
                g_작업환경.DB종류 = strValue
            End If

            If strName = "DB서버" And strValue <> "" Then
                bDB서버 = True
                g_작업환경.DB서버 = strValue
            End If

            If strName = "DB명" And strValue <> "" Then
                bDB명 = True
                g_작업환경.DB명 = strValue
            End If

            If bDB종류 = True And bDB서버 = True And bDB포트 = True And bDB명 = True Then
                Exit For
            End If
        Next

        m_bUseMSDE = False
        ' For example, a server value with nothing after a backslash leaves this False.
        If Trim(cls공통.getSplitValue(g_작업환경.DB서버, "\", 1)) <> "" Then
            m_bUseMSDE = True
        End If
    End Sub

    ''' <summary>
    ''' Order matters: both getters must fill g_작업환경 before validation. A missing field throws, and
    ''' the Catch shows the exception and returns False. The final result is also stored in
    ''' m_bModified.
    ''' </summary>
    Private Function process저장하기() As Boolean
        Dim bRet As Boolean = True

        Try
            '포인터
            Me.Cursor = Cursors.WaitCursor

            get회사정보()

            get설정값()

            If 필수항목검사() = False Then
                Throw New Exception("값이 입력되지 않은 항목이 있습니다.")
            End If


            ' On first run the company spread is written only locally. Otherwise it is written to
            ' the server, but only when database creation is unchecked.
            If m_bFirstRun = True Then
                bRet = g_작업환경.환경설정.writeSpread환경변수2Local(ScreenId, spread회사환경, g_작업환경.회사정보)
                If bRet = False Then
                    GoTo process저장후종료
                End If

            Else
                If chkDB생성포함.Checked = False Then
                    bRet = g_작업환경.환경설정.writeSpread환경변수2Server(ScreenId, spread회사환경, g_작업환경.회사정보)

                    If bRet = False Then
                        GoTo process저장후종료
                    End If
                End If

            End If


            ' The personal spread, which holds the DB connection rows, is always written locally.
            bRet = g_작업환경.환경설정.writeSpread환경변수2Local(ScreenId, spread개인환경, g_작업환경.회사정보)
            If bRet = False Then
                GoTo process저장후종료
            End If

            cls환경설정.setConfigString폴더별("DB명_사업장정보", g_작업환경.DB명_사업장정보, "")
            cls환경설정.setConfigString폴더별("DB소유자_사업장정보", g_작업환경.DB소유자_사업장정보, "")

            ' The reset flag's return value replaces bRet; the folder config is then marked as
            ' configured.
            bRet = g_작업환경.환경설정.update환경재설정여부("False")

            cls환경설정.setConfigString폴더별("환경설정여부", "True", "")

            g_작업환경.setDBServerInfo()


            ' Settings are reloaded from storage only when database creation is unchecked,
            ' matching the write rule above.
            If chkDB생성포함.Checked = False Then
                bRet = g_작업환경.환경설정.get환경설정값(g_작업환경, m_bFirstRun, m_bCanLoadConfig)
                If bRet = False Then
                    GoTo process저장후종료
                End If

            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            bRet = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

' Reached both by GoTo on failure and by normal fall-through, so the cursor is always restored.
process저장후종료:
        '포인터
        Me.Cursor = Cursors.Default

        m_bModified = bRet

        Return bRet
    End Function

    ''' <summary>
    ''' Requires all six DB values to be non-empty. UID and password are untrimmed, so a value of
    ''' only spaces passes, while a port of only spaces becomes empty and fails.
    ''' </summary>
    Private Function 필수항목검사() As Boolean
        Dim bRet As Boolean = True

        With g_작업환경
            If .DB종류 = "" Then
                bRet = False
            End If

            If .DB서버 = "" Then
                bRet = False
            End If

            If .DB포트 = "" Then
                bRet = False
            End If

            If .DB명 = "" Then
                bRet = False
            End If

            If .DB_UID = "" Then
                bRet = False
            End If

            If .DB_PWD = "" Then
                bRet = False
            End If
        End With

        필수항목검사 = bRet
    End Function

    ''' <summary>
    ''' Saves, publishes the connection globals, and, unless called from the intro screen, reopens
    ''' the database and reloads the DB config. Any failure leaves the form open, because Exit Try
    ''' skips bRet = True.
    ''' </summary>
    Private Sub process저장후종료()
        Dim bRet As Boolean = False

        Try
            '포인터
            Me.Cursor = Cursors.WaitCursor

            If process저장하기() = False Then
                GoTo process저장후종료
            End If

            g_strDBServer = g_작업환경.DB서버
            g_strDBPort = g_작업환경.DB포트
            g_strID = g_작업환경.DB_UID
            g_strPWD = g_작업환경.DB_PWD

            If m_strCallerID <> "0000" Then   '인트로화면이 아닌 경우만 실행
                If openDB도소매관리(g_odbcConnection, g_작업환경.작업일자, True) = False Then
                    Exit Try
                End If

                If g_작업환경.getDBConfig(ScreenId) = False Then
                    Exit Try
                End If
            End If

            bRet = True

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            bRet = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

process저장후종료:
        '포인터
        Me.Cursor = Cursors.Default

        If bRet = False Then
            Exit Sub
        End If

        m_bSuccess = True

        Me.Close()
    End Sub

    ''' <summary>
    ''' Points the five company-spread DB name keys at the current DB명, so every table group uses
    ''' the same database. Exceptions are ignored.
    ''' </summary>
    Private Sub 회사환경변수DB명대입()
        m_bDoEvents = False

        Dim strDB명 As String = g_작업환경.DB명

        Try
            updateSpreadValue(spread회사환경, "DB명_BUY", strDB명)
            updateSpreadValue(spread회사환경, "DB명_SALE", strDB명)
            updateSpreadValue(spread회사환경, "DB명_거래처마스터", strDB명)
            updateSpreadValue(spread회사환경, "DB명_상품마스터", strDB명)
            updateSpreadValue(spread회사환경, "DB명_상품분류", strDB명)
        Catch ex As Exception
        End Try

        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Returns True only when create전체 succeeds. The confirmation prompt is skipped when database
    ''' creation is checked, which is the path automatic setup uses.
    ''' </summary>
    Private Function process테이블생성() As Boolean
        Dim bRet As Boolean = False
        Dim oTable As cls데이터테이블

        Try
            If chkDB생성포함.Checked = False Then
                If MsgBox("이 작업은 DB서버에 테이블을 생성하고 필요한 기본 자료를 등록합니다." & vbCrLf & _
                    "이미 이 작업을 실행한 경우 다시 이 작업을 실행할 필요는 없습니다." & vbCrLf & _
                    "이 작업을 계속하시겠습니까?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                    Return False
                End If
            End If

            Me.Cursor = Cursors.WaitCursor

            '회사 환경설정 정보가 수정되었는지 검사후 수정되었으면 저장하기 기능 실행

            If btn적용.Enabled = True Then
                ' Unapplied edits are saved first, so table creation uses the values on screen.
                If process저장하기() = False Then
                    GoTo process테이블생성_End
                End If
            End If

            '테이블 생성하기

            oTable = New cls데이터테이블("")

            If chkDB생성포함.Checked = True Then
                '데이터 베이스를 생성하고 테이블도 생성
                If cls데이터테이블.createDatabase(ScreenId, g_작업환경.DB명) = True Then
                    If m_bAutoCreateDBTable = False Then
                        Me.Cursor = Cursors.Default
                        MsgBox("데이터베이스 [" & g_작업환경.DB명 & "]이(가) 정상적으로 생성되었습니다.", MsgBoxStyle.Information)
                    End If

                    ' Clearing the check before retesting makes process연결시험 connect with the real
                    ' DB명 to the new database instead of at server level.
                    chkDB생성포함.Checked = False
                    If process연결시험() = False Then
                        GoTo process테이블생성_End
                    End If

                    회사환경변수DB명대입()
                End If
            End If

            If oTable.create전체(ScreenId) = True Then
                ' Clearing first run before the save below sends the company spread to the server
                ' rather than only to local storage.
                m_bFirstRun = False
                Me.Cursor = Cursors.Default
                If m_bAutoCreateDBTable = False Then
                    Me.Cursor = Cursors.Default
                    MsgBox("데이터테이블이 정상적으로 생성되었습니다.", MsgBoxStyle.Information)
                End If

                ' The admin password form is shown modally before the settings are saved again.
                Dim frm As New AdminPasswordRegistrationForm
                frm.ShowDialog()

                process저장하기()

                bRet = True
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

process테이블생성_End:
        Me.Cursor = Cursors.Default

        Return bRet
    End Function

    ''' <summary>
    ''' Returns True when openDB도소매관리 connects. For example, a blank DB명 becomes the fixed default
    ''' below, and with creation checked the connection opens with DB명 blanked and DB명 is restored
    ''' at the exit label.
    ''' </summary>
    Private Function process연결시험() As Boolean
        Dim bRet As Boolean = False

        Dim strSQL As String
        Dim strErrMsg As String
        Dim strTemp As String = ""
        Dim oTable As cls데이터테이블 = New cls데이터테이블("")

        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader

        Try
            get설정값()
            If g_작업환경.DB명 = "" Then
                g_작업환경.DB명 = "mansangr2"
            End If

            ' For a backslash-qualified server with creation checked, the open connection is
            ' switched to master and then closed before reconnecting.
            If m_bUseMSDE = True AndAlso chkDB생성포함.Checked = True Then
                If g_odbcConnection IsNot Nothing Then
                    If g_odbcConnection.State = ConnectionState.Open Then

                        setodbcCmd(odbcCmd, odbcReader)

                        strSQL = "use master"
                        odbcCmd.CommandText = strSQL
                        odbcCmd.ExecuteNonQuery()

                        resetodbcCmd(odbcCmd, odbcReader)
                    End If

                    closeDB도소매관리()
                End If
            End If

            g_strDBServer = g_작업환경.DB서버
            g_strDBPort = g_작업환경.DB포트
            g_strID = g_작업환경.DB_UID
            g_strPWD = g_작업환경.DB_PWD

            If chkDB생성포함.Checked = True Then
                ' DB명 is saved and blanked so the connection does not name a database that may not
                ' exist yet.
                strTemp = g_작업환경.DB명
                g_작업환경.DB명 = ""
            End If

            bRet = openDB도소매관리(g_odbcConnection, Now, True)

            If bRet = False Then
                m_bModified = False

                ' For a local server address only the short failure message is shown. Remote
                ' servers also get the firewall port hint, and an MSSQL server adds a UDP port.
                If cls환경설정.IsLocalIP(g_작업환경.DB서버) = True Then
                    MsgBox("연결 실패!" & vbCrLf & vbCrLf & _
                            "DB서버에 연결하지 못하였습니다.", MsgBoxStyle.Information)
                    GoTo process연결시험_End
                End If

                strErrMsg = "연결 실패!" & vbCrLf & vbCrLf & _
                            "DB서버에 연결하지 못하였습니다." & vbCrLf

                strErrMsg = strErrMsg + vbCrLf
                strErrMsg = strErrMsg + "원격지 컴퓨터의 방화벽이 활성화되어 있는 경우 TCP 포트번호 [" + g_작업환경.DB포트 + "]"
                If g_작업환경.DB종류 = "MSSQL" Then
                    strErrMsg = strErrMsg + vbCrLf + " 및 UDP 포트번호 [1434]가 "
                Else
                    strErrMsg = strErrMsg + "가" + vbCrLf
                End If
                strErrMsg = strErrMsg + "사용가능한 상태로 되어 있는지 확인하여 주십시오."

                MsgBox(strErrMsg, MsgBoxStyle.Information)

                GoTo process연결시험_End
            Else
                ' Table names are adjusted for the configured DB kind once connected.
                oTable.테이블명변경(g_작업환경.DB종류)

                m_bCanLoadConfig = False
                If chkDB생성포함.Checked = False Then
                    m_bCanLoadConfig = True
                End If
                bRet = True
            End If


        Catch ex As Exception
            bRet = False
        End Try

process연결시험_End:
        ' Runs on every exit, including after an exception, so a temporarily blanked DB명 is always
        ' restored.
        If chkDB생성포함.Checked = True And strTemp <> "" Then
            g_작업환경.DB명 = strTemp
        End If
        Return bRet
    End Function

    ''' <summary>
    ''' Clears m_bSuccess and closes the form without saving.
    ''' </summary>
    Private Sub process취소()
        Try
            Me.Cursor = Cursors.WaitCursor
            If m_strCallerID <> "0000" Then   '인트로화면이 아닌 경우만 실행
            End If

            m_bSuccess = False

        Catch ex As Exception
        End Try

        '포인터
        Me.Cursor = Cursors.Default

        '해당화면 Unload
        Me.Close()
    End Sub


    ' 사업자정보 출력용 모듈 (2008-06-11)
    Dim base_x As Integer = 0   ' X 방향 기준좌표 (left margin)
    ''' <summary>
    ''' These four fields are reset by BeginPrint before each print or preview run.
    ''' </summary>
    Dim base_y As Integer = 0   ' Y 방향 기준좌표 (top margin)
    Dim current_row As Integer = 0  ' 현재 출력 행 번호
    Dim page_no As Integer = 0  ' 현재 출력 페이지 번호
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        base_x = 0   ' X 방향 기준좌표 (left margin)
        base_y = mm2unit(0)   ' Y 방향 기준좌표 (top margin)
        page_no = 1
        current_row = 0
    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
    End Sub

    ''' <summary>
    ''' CInt rounds half to even, so a result of 2.5 units becomes 2.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        Return CInt(cls작업환경.mm2punit(mm))
    End Function

    Private Function unit2mm(ByVal unit As Double) As Integer
        Return CInt(cls작업환경.punit2mm(unit))
    End Function

    ''' <summary>
    ''' Draws the title at 10 mm and 18 company lines starting at 21 mm, each 4.95 mm apart, so the
    ''' last line sits near 21 + 17 × 4.95 = 105.15 mm, within whole-unit rounding per step. Fonts
    ''' are sized in millimetres.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim print_x, print_y, line_height As Single

        Dim pen = New System.Drawing.Pen(Color.Black)
        Dim fnt8 = New Font("돋움", 2, FontStyle.Regular, GraphicsUnit.Millimeter)
        Dim ft_title = New Font("굴림", 5, FontStyle.Underline Or FontStyle.Bold, GraphicsUnit.Millimeter)
        Dim ft_text = New Font("돋움", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
        Dim ft_bold = New Font("돋움", 4, FontStyle.Regular, GraphicsUnit.Millimeter)
        Dim br_black = New SolidBrush(Color.Black)

        Dim temp_row As Integer
        temp_row = current_row

        Dim s As String

        With g_작업환경.회사정보
            print_x = base_x
            print_y = base_y + mm2unit(10)
            e.Graphics.DrawString("사용자정보", ft_title, br_black, print_x, print_y)
            print_x = base_x
            print_y = base_y + mm2unit(21)

            s = "사업자번호: " + .사업자번호
            e.Graphics.DrawString(s, ft_text, br_black, print_x, print_y)
            ' Each step is rounded separately by mm2unit, so line spacing can differ by one unit
            ' between lines.
            print_y = print_y + mm2unit(4.949999999999999)

            s = "상호: " + .상호
            e.Graphics.DrawString(s, ft_text, br_black, print_x, print_y)
            print_y = print_y + mm2unit(4.949999999999999)

            s = "대표자: " + .대표자
            e.Graphics.DrawString(s, ft_text, br_black, print_x, print_y)
            print_y = print_y + mm2unit(4.949999999999999)

            s = "우편번호: " + .우편번호
            e.Graphics.DrawString(s, ft_text, br_black, print_x, print_y)
            print_y = print_y + mm2unit(4.949999999999999)

            s = "주소: " + .주소
            e.Graphics.DrawString(s, ft_text, br_black, print_x, print_y)
            print_y = print_y + mm2unit(4.949999999999999)

            s = "전화: " + .전화
            e.Graphics.DrawString(s, ft_text, br_black, print_x, print_y)
            print_y = print_y + mm2unit(4.949999999999999)

            s = "긴급전화: " + .긴급전화
            e.Graphics.DrawString(s, ft_text, br_black, print_x, print_y)
            print_y = print_y + mm2unit(4.949999999999999)

            s = "팩스: " + .팩스
            e.Graphics.DrawString(s, ft_text, br_black, print_x, print_y)
            print_y = print_y + mm2unit(4.949999999999999)

            s = "업태: " + .업태
            e.Graphics.DrawString(s, ft_text, br_black, print_x, print_y)
            print_y = print_y + mm2unit(4.949999999999999)

            s = "업종: " + .업종
            e.Graphics.DrawString(s, ft_text, br_black, print_x, print_y)
            print_y = print_y + mm2unit(4.949999999999999)

            s = "주요품목: " + .주요품목
            e.Graphics.DrawString(s, ft_text, br_black, print_x, print_y)
            print_y = print_y + mm2unit(4.949999999999999)

            s = "홈페이지: " + .홈페이지
            e.Graphics.DrawString(s, ft_text, br_black, print_x, print_y)
            print_y = print_y + mm2unit(4.949999999999999)

            s = "전자우편: " + .전자우편
            e.Graphics.DrawString(s, ft_text, br_black, print_x, print_y)
            print_y = print_y + mm2unit(4.949999999999999)

            s = "비고: " + .비고
            e.Graphics.DrawString(s, ft_text, br_black, print_x, print_y)
            print_y = print_y + mm2unit(4.949999999999999)

            s = "담당부서명: " + .담당부서명
            e.Graphics.DrawString(s, ft_text, br_black, print_x, print_y)
            print_y = print_y + mm2unit(4.949999999999999)

            s = "담당자명: " + .담당자명
            e.Graphics.DrawString(s, ft_text, br_black, print_x, print_y)
            print_y = print_y + mm2unit(4.949999999999999)

            s = "담당자 전화번호: " + .담당자전화번호
            e.Graphics.DrawString(s, ft_text, br_black, print_x, print_y)
            print_y = print_y + mm2unit(4.949999999999999)

            s = "담당자 이메일: " + .담당자이메일
            e.Graphics.DrawString(s, ft_text, br_black, print_x, print_y)
            print_y = print_y + mm2unit(4.949999999999999)
        End With

        current_row = temp_row
        page_no = page_no + 1
        ' Always a single page. The fonts, pen and brush are disposed after drawing.
        e.HasMorePages = False

        pen.Dispose()
        fnt8.Dispose()
        ft_title.Dispose()
        ft_text.Dispose()
        ft_bold.Dispose()
        br_black.Dispose()
    End Sub

    ''' <summary>
    ''' Sets up a portrait A4 page with zero margins and shows a preview; the preview dialog raises
    ''' BeginPrint, PrintPage and EndPrint.
    ''' </summary>
    Private Sub process사용자정보출력()
        Try

            ' 페이지 크기, 여백, 방향 설정
            With Me.PrintDocument1
                With .DefaultPageSettings.PrinterSettings
                End With

                With .DefaultPageSettings
                    .Landscape = False    ' Landscape is False for portrait
                    .PaperSize = New System.Drawing.Printing.PaperSize("A4", 827, 1169)
                    '210mm * 297mm
                    .Margins.Left = 0   ' Left margin ; in 1/100 inch
                    .Margins.Top = 0    ' Top margin; in 1/100 inch
                    .Margins.Right = 0
                    .Margins.Bottom = 0
                End With

                .DocumentName = "사용자정보"


                ' Attach the event handler for the BeginPrint event.
                RemoveHandler .BeginPrint, AddressOf Me.pd1_BeginPrint
                ' Removing each handler before adding it keeps the handler count from growing when
                ' this method is called more than once.
                AddHandler .BeginPrint, AddressOf Me.pd1_BeginPrint

                ' Attach the event handler for the EndPrint event.
                RemoveHandler .EndPrint, AddressOf Me.pd1_EndPrint
                AddHandler .EndPrint, AddressOf Me.pd1_EndPrint

                ' Attach the event handler for the PrintPage event.
                RemoveHandler .PrintPage, AddressOf Me.pd1_PrintPage
                AddHandler .PrintPage, AddressOf Me.pd1_PrintPage
            End With
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' InitializeComponent must run before any control is used; both flags start False.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        m_bDoEvents = False
        m_bModified = False
    End Sub

    ''' <summary>
    ''' Disposes the designer's component container only when disposing is True, and then the base
    ''' form.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
