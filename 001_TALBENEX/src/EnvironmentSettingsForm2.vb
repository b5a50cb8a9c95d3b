''' <summary>
''' Dialog that edits the fiscal year and data folder settings kept through cls환경설정 and detects
''' which of two data layouts the folder holds. On load, initDialogitems fills the fields from saved
''' config and check장돌버전 probes for BGERA.DBF (kind "W") or AGERA.DBF (kind "D"). Confirm runs
''' process유효성검사, which applies the fields to g_장돌환경 and reopens its connection, restoring the
''' earlier values on failure. Only after that passes does process환경저장 save the settings, set
''' m_bSuccess and close the form. m_bDoEvents keeps the event handlers inert until loading
''' finishes.
''' </summary>
Public Class EnvironmentSettingsForm2
    Public Shared SCR_ID As String = "9590-장돌뷰어 환경설정"

    Public m_b오류발생 As Boolean = False
    Public m_bSuccess As Boolean = False

    ''' <summary>
    ''' Stays False until the Load handler has filled the fields, so the button and Leave handlers
    ''' ignore any events raised before then.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    Private Sub setToolTips()
        ToolTip1.SetToolTip(Me.ed데이터폴더, "장돌뱅이 데이터 폴더를 지정합니다.")
        ToolTip1.SetToolTip(Me.btn폴더선택, "장돌뱅이 데이터 폴더를 지정합니다.")
        ToolTip1.SetToolTip(Me.rbDOS버전, "사용 중인 장돌뱅이 버전이 도스 버전이면 여기를 체크합니다.")
        ToolTip1.SetToolTip(Me.rb윈도우버전, "사용 중인 장돌뱅이 버전이 윈도우 버전이면 여기를 체크합니다.")
    End Sub

    Private Sub initDialogitems()
        Dim strTemp As String = ""

        strTemp = Trim(cls환경설정.getConfigString폴더별("장돌뷰어_회계연도", ""))
        If (strTemp = "") Then
            ' An empty saved year falls back to the current year, formatted as four digits.
            strTemp = Format(Date.Now.Year, "0000")
        End If
        ed회계연도.Text = strTemp

        ed데이터폴더.Text = cls환경설정.getConfigString폴더별("장돌뷰어_데이터폴더", "")

        check장돌버전()
    End Sub

    Private Sub initForms()
        setToolTips()
        initDialogitems()
    End Sub

    Private Sub process환경저장()
        Dim strTemp As String = ""

        cls환경설정.setConfigString폴더별("장돌뷰어_회계연도", Trim(ed회계연도.Text), "")
        cls환경설정.setConfigString폴더별("장돌뷰어_데이터폴더", Trim(ed데이터폴더.Text), "")

        ' Anything other than the DOS button being checked is saved as "W", including when neither
        ' button is checked.
        strTemp = "W"
        If (rbDOS버전.Checked = True) Then
            strTemp = "D"
        End If

        cls환경설정.setConfigString폴더별("장돌뷰어_장돌버전종류", strTemp, "")
    End Sub

    Private Sub check장돌버전()
        Dim strSrcFolder As String = ""

        ' The connection is closed before every probe and reopened by validation, with the
        ' new settings or the previous ones.
        g_장돌환경.closeConn()
        strSrcFolder = Trim(ed데이터폴더.Text) & "\" & Trim(ed회계연도.Text)

        ' BGERA.DBF is tested first, so a folder holding both files is classed as "W". When
        ' neither file exists, the kind is cleared and the radio buttons keep their previous
        ' state.
        If (System.IO.File.Exists(strSrcFolder & "\BGERA.DBF") = True) Then
            g_장돌환경.m_str버전종류 = "W"
            rb윈도우버전.Checked = True
        ElseIf (System.IO.File.Exists(strSrcFolder & "\AGERA.DBF") = True) Then
            g_장돌환경.m_str버전종류 = "D"
            rbDOS버전.Checked = True
        Else
            g_장돌환경.m_str버전종류 = ""
        End If
    End Sub

    Private Function process유효성검사() As Boolean
        ' The current global values are captured before check장돌버전 overwrites the kind, so every
        ' failure path can put them back.
        Dim strSrcYear As String = g_장돌환경.m_str회계연도
        Dim strSrcFolder As String = g_장돌환경.m_str데이터폴더
        Dim strSrcKind As String = g_장돌환경.m_str버전종류
        Dim strFile As String = ""

        strFile = ""
        Call check장돌버전()

        Select Case g_장돌환경.m_str버전종류
            Case "W"
                strFile = "BGERA"
            Case "D"
                strFile = "AGERA"
            Case Else
                MsgBox("해당 폴더에서 장돌뱅이 자료를 찾을 수 없습니다." & vbCrLf & _
                       "다시 한번 확인하여 주십시오.", 48)
                ' Only the kind needs restoring here because year and folder are not yet changed;
                ' reopening replaces the connection the probe closed.
                g_장돌환경.m_str버전종류 = strSrcKind
                g_장돌환경.openConn()
                Return False
        End Select

        If (System.IO.File.Exists(Trim(ed데이터폴더.Text) & "\" & Trim(ed회계연도.Text) & "\" & strFile & ".DBF") = True) Then
            g_장돌환경.m_str회계연도 = Trim(ed회계연도.Text)
            g_장돌환경.m_str데이터폴더 = Trim(ed데이터폴더.Text)

            ' The new year and folder are set before opening so the connection uses them; if
            ' opening fails, control falls through to the rollback below.
            If (g_장돌환경.openConn() = True) Then
                Return True
            End If
        Else
            MsgBox("작업연도의 폴더가 없습니다." & vbCrLf & vbCrLf & _
                   "확인하여 주십시오.", MsgBoxStyle.Information)
        End If

        g_장돌환경.m_str회계연도 = strSrcYear
        g_장돌환경.m_str데이터폴더 = strSrcFolder
        g_장돌환경.m_str버전종류 = strSrcKind
        g_장돌환경.openConn()

        Return False
    End Function

    Private Sub process확인()
        If (process유효성검사() = False) Then
            Exit Sub
        End If

        ' Settings are written only after validation succeeds, so a rejected folder never reaches
        ' the config.
        Call process환경저장()

        Me.m_bSuccess = True
        Me.Close()
    End Sub

    Private Sub EnvironmentSettingsForm2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call initForms()

        m_bDoEvents = True
    End Sub

    Private Sub btn확인_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn확인.Click
        If (m_bDoEvents = False) Then
            Exit Sub
        End If

        process확인()
    End Sub

    Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click
        ' Cancel writes nothing to the config.
        Me.m_bSuccess = False
        Me.Close()
    End Sub

    Private Sub btn폴더선택_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn폴더선택.Click
        If (m_bDoEvents = False) Then
            Exit Sub
        End If

        dlgFB.SelectedPath = Trim(ed데이터폴더.Text)

        If (dlgFB.ShowDialog = DialogResult.OK) Then
            ed데이터폴더.Text = dlgFB.SelectedPath
            ' A new selection re-probes immediately so the radio buttons follow the chosen folder.
            Call check장돌버전()
        End If
    End Sub

    Private Sub ed회계연도_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed회계연도.Leave
        If (m_bDoEvents = False) Then
            Exit Sub
        End If

        ' The year is part of the probed path, so leaving the year box re-probes the layout.
        Call check장돌버전()
    End Sub

End Class
