' Sets up the main form's screen from the shared g_작업환경 state: which tabs and toolbar tools are
' shown or enabled, the window title, the database server labels, tooltips and progress messages.
' Visibility depends on three things: whether a worker id is set, whether that id matches 관리자ID(),
' and the 사용여부 flags in g_작업환경. Checks of environment and screen data are passed to cls데이터테이블 for
' ScreenId. Company name and registration number are written back through cls환경설정. Progress text
' goes to the shared _dialog, and Application.DoEvents lets the dialog repaint between steps.
Imports ICSharpCode.SharpZipLib.Zip
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Partial Public Class frmMain

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Later assignments override earlier ones. Tools 7012, 8120 and 8130 are set in the worker-id
    ''' branch, but the final block hides or disables them for everyone. strTable and bUse2 are not
    ''' read here.
    ''' </summary>
    Private Sub set기능사용여부()
        Dim strTable As String = cls상품마스터.TBLNAME_상품마스터
        Dim bUse As Boolean = False
        Dim bUse2 As Boolean = False

        If g_작업환경.b사내게시판_사용여부 Then
            MainTabs.Tabs("사내게시판").Visible = True
        Else
            MainTabs.Tabs("사내게시판").Visible = False
        End If
        MainTabs.Tabs("작업통계").Visible = False
        MainTabs.Tabs("당일시재").Visible = False

        ' An empty worker id takes the Else branch. That branch hides the settings and admin tools
        ' and then throws, so the caller must catch the exception, and the blocks after End If
        ' never run in that case.
        If g_작업환경.작업자아이디 <> "" Then
            set플러그인사용여부()

            bUse = False
            ToolbarManager.Tools("2320").SharedProps.Visible = bUse
            ToolbarManager.Tools("2810").SharedProps.Visible = bUse
            ToolbarManager.Tools("2710").SharedProps.Visible = bUse

            bUse = False
            ToolbarManager.Tools("1110").SharedProps.Visible = bUse
            ToolbarManager.Tools("1120").SharedProps.Visible = bUse
            ToolbarManager.Tools("3330").SharedProps.Visible = bUse
            ToolbarManager.Tools("3340").SharedProps.Visible = bUse
            ToolbarManager.Tools("3350").SharedProps.Visible = bUse
            ToolbarManager.Tools("4240").SharedProps.Visible = bUse
            ToolbarManager.Tools("5650").SharedProps.Visible = bUse

            bUse = False
            ' Only the worker id is lower-cased before the comparison. An id typed in mixed case
            ' still matches when 관리자ID() returns the lower-case form.
            If g_작업환경.작업자아이디.ToLower = 관리자ID() Then bUse = True
            ToolbarManager.Tools("직원정보").SharedProps.Visible = bUse
            MainTabs.Tabs("작업로그").Visible = bUse

            ToolbarManager.Tools("6010").SharedProps.Visible = bUse
            ToolbarManager.Tools("6012").SharedProps.Visible = bUse
            ToolbarManager.Tools("6500").SharedProps.Visible = bUse
            ToolbarManager.Tools("7011").SharedProps.Visible = bUse
            ToolbarManager.Tools("7012").SharedProps.Visible = bUse
            ToolbarManager.Tools("8000").SharedProps.Visible = bUse
            ToolbarManager.Tools("8001").SharedProps.Visible = bUse
            ToolbarManager.Tools("8002").SharedProps.Visible = bUse
            ToolbarManager.Tools("8003").SharedProps.Visible = bUse
            ToolbarManager.Tools("8004").SharedProps.Visible = bUse
            ToolbarManager.Tools("8005").SharedProps.Visible = bUse
            ToolbarManager.Tools("8100").SharedProps.Visible = bUse
            ToolbarManager.Tools("8110").SharedProps.Visible = bUse
            ToolbarManager.Tools("8120").SharedProps.Visible = False
            ToolbarManager.Tools("8130").SharedProps.Visible = False


            ToolbarManager.Tools("9003").SharedProps.Visible = bUse


            bUse = False
            ' bUse already holds this result from the block above. Recomputing it keeps this group
            ' correct even if lines above it change bUse.
            If g_작업환경.작업자아이디.ToLower = 관리자ID() Then bUse = True
            ToolbarManager.Tools("8036").SharedProps.Visible = bUse
            ToolbarManager.Tools("8037").SharedProps.Visible = bUse
            ToolbarManager.Tools("8038").SharedProps.Visible = False
            ToolbarManager.Tools("8039").SharedProps.Visible = False
            ToolbarManager.Tools("8040").SharedProps.Visible = bUse

            bUse = g_작업환경.b장돌뷰어_사용여부
            ToolbarManager.Tools("9500").SharedProps.Visible = bUse
            ' The tooltip is set only when tool 9500 is shown. When it is hidden, the tooltip
            ' keeps whatever text it had before.
            If bUse Then ToolbarManager.Tools("9500").SharedProps.ToolTipText = _
                    "[장돌 뷰어]는 장돌뱅이의 장부를 조회하기 위한 것입니다." & vbCrLf & _
                    "이 기능이 필요하지 않은 경우 우측 하단의 장돌뷰어 사용" & vbCrLf & _
                    "을 언체크하십시오."

        Else
            ToolbarManager.Tools("환경설정").SharedProps.Visible = False
            ToolbarManager.Tools("직원정보").SharedProps.Visible = False
            ToolbarManager.Tools("6500").SharedProps.Visible = False
            ToolbarManager.Tools("7000").SharedProps.Visible = False
            ToolbarManager.Tools("7010").SharedProps.Visible = False
            ToolbarManager.Tools("7011").SharedProps.Visible = False
            ToolbarManager.Tools("8000").SharedProps.Visible = False
            ToolbarManager.Tools("9000").SharedProps.Visible = False
            Throw New Exception("사용자가 지정되지 않았습니다.")
        End If

        ' Everyone who reaches this point gets the debug and test tabs and tool 9000 hidden,
        ' whatever their id.
        bUse = False
        MainTabs.Tabs("debug").Visible = bUse
        MainTabs.Tabs("test").Visible = bUse
        MainTabs.Tabs("test2").Visible = bUse

        ToolbarManager.Tools("9000").SharedProps.Visible = bUse


        bUse = False

        bUse = False
        ToolbarManager.Tools("3040").SharedProps.Enabled = bUse
        ToolbarManager.Tools("3040").SharedProps.Visible = bUse
        ToolbarManager.Tools("3100").SharedProps.Enabled = bUse
        ToolbarManager.Tools("3100").SharedProps.Visible = bUse
        ToolbarManager.Tools("3110").SharedProps.Enabled = bUse
        ' Tools 3110 to 3150 and 5200 are only disabled. Their visibility stays as set elsewhere,
        ' unlike the tools in this block that are also hidden.
        ToolbarManager.Tools("3115").SharedProps.Enabled = bUse
        ToolbarManager.Tools("3120").SharedProps.Enabled = bUse
        ToolbarManager.Tools("3130").SharedProps.Enabled = bUse
        ToolbarManager.Tools("3140").SharedProps.Enabled = bUse
        ToolbarManager.Tools("3150").SharedProps.Enabled = bUse
        ToolbarManager.Tools("5200").SharedProps.Enabled = bUse
        ToolbarManager.Tools("5320").SharedProps.Enabled = bUse
        ToolbarManager.Tools("5320").SharedProps.Visible = bUse
        ToolbarManager.Tools("7012").SharedProps.Enabled = bUse
        ToolbarManager.Tools("7012").SharedProps.Visible = bUse
        ToolbarManager.Tools("7020").SharedProps.Enabled = bUse
        ToolbarManager.Tools("7020").SharedProps.Visible = bUse
        ToolbarManager.Tools("8120").SharedProps.Enabled = bUse
        ToolbarManager.Tools("8130").SharedProps.Enabled = bUse

    End Sub
    Private Sub setTitle()
        Dim strMsg As String
        Dim strUser As String
        Dim strDBInfo As String

        ' Example: screen id S, product P, version 1.0 and 상호 C give "S-P (1.0) - C". For the
        ' admin id, the DB part is inserted before the company name: "S-P (1.0)-(DB서버='x',DB명='y')
        ' - C".
        strMsg = cls공통.getScrId(ScreenId) & "-" & Application.ProductName & _
            " (" & Application.ProductVersion & ")"

        strUser = g_작업환경.작업자아이디.ToLower
        If strUser = 관리자ID() Then
            strDBInfo = "(DB서버='" & g_작업환경.DB서버 & "',DB명='" & g_작업환경.DB명 & "')"
            strMsg = strMsg & "-" & strDBInfo
        End If

        strMsg = strMsg & " - " & g_작업환경.회사정보.상호
        Me.Text = strMsg
    End Sub

    Private Sub setDB서버정보()
        Dim s As String = ""

        Select Case g_작업환경.DB종류
            Case "MSSQL"
                lb서버종류.Text = "Microsoft SQL Server"
                ' The server name is split on a backslash. Any non-empty piece at index 1 switches
                ' the label from SQL Server to MSDE.
                If cls공통.getSplitValue(g_작업환경.DB서버, "\", 1) <> "" Then
                    lb서버종류.Text = "MSDE(Microsoft SQL Server Desktop Engine)"
                End If
            Case "MYSQL"
                lb서버종류.Text = "MySQL Server"
            Case "ORACLE"
                lb서버종류.Text = "Oracle"
            Case Else
                ' An unrecognised DB종류 clears the label instead of keeping earlier text.
                lb서버종류.Text = ""
        End Select

        ' Both values come from the shared DatabaseManager connection, so they describe whatever
        ' connection that object currently holds.
        lb서버버전.Text = DatabaseManager.g_odbcConnection.ServerVersion
        lb드라이버.Text = DatabaseManager.g_odbcConnection.Driver
    End Sub

    Private Function verify환경변수() As Boolean
        ' The whole check is done by cls데이터테이블, and its Boolean result is returned unchanged.
        Dim table As New cls데이터테이블("")
        verify환경변수 = table.기본환경설정추가및기본값갱신(ScreenId)
    End Function

    Private Function verify화면정보() As Boolean
        Dim table As cls데이터테이블

        ' For MySQL the screen-data update is skipped and reported as success, so callers cannot
        ' tell "skipped" from "updated".
        If g_작업환경.DB종류 = "MYSQL" Then Return True

        table = New cls데이터테이블("")
        verify화면정보 = table.기본화면정보갱신(ScreenId)
    End Function


    Private Sub save상호()
        ' Both values are stored under the folder key "0001". Any code that reads them back must
        ' use the same key.
        cls환경설정.setConfigString폴더별("상호", g_작업환경.회사정보.상호, "0001")
        cls환경설정.setConfigString폴더별("사업자번호", g_작업환경.회사정보.사업자번호, "0001")
    End Sub
    ''' <summary>
    ''' Application.DoEvents lets the dialog repaint while long synchronous work runs on the UI
    ''' thread. The third argument to setMsg is always False here.
    ''' </summary>
    Private Sub setProcessMsg(ByVal strMsg As String, Optional ByVal bExit As Boolean = False)
        _dialog.setMsg(strMsg, bExit, False)
        Application.DoEvents()
    End Sub

    Private Sub setTooltips()
        ' The logout tooltip says that 만상's screen saver logs the user out only after a set time,
        ' so logging out manually protects the screen during short absences.
        ToolTip1.SetToolTip(llb다른ID로그인, "다른 아이디로 로그인합니다.")
        ToolTip1.SetToolTip(llb로그아웃, "로그아웃 상태로 전환합니다." & vbCrLf & vbCrLf & _
                            "만상의 화면보호 기능은 일정시간이 지나면 로그아웃되어" & vbCrLf & _
                            "다른 사람이 사용할 수 없도록 보호되지만" & vbCrLf & _
                            "잠시 자리를 비울때는 보호할 수 없습니다." & vbCrLf & vbCrLf & _
                            "이런 경우 로그아웃을 실행하여 화면을 보호할 수 있습니다.")
    End Sub

End Class
