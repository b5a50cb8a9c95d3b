''' <summary>
''' The company database of the start tests, made by the program's own code on MariaDB
''' (127.0.0.1:3306, talbenex/talbenex), with the user "tester" (password "pw") made through the
''' employee master.
''' </summary>
Public Class StartDatabaseFixture
    Implements IDisposable
    Public Shared ReadOnly DB명 As String = "talbenex_start" & Process.GetCurrentProcess().Id

    Public Sub New()
        DataPathTests.placeProgramFiles()
        With g_작업환경
            .DB종류 = "MYSQL" : .DB서버 = "127.0.0.1" : .DB포트 = "3306" : .DB_UID = "talbenex" : .DB_PWD = "talbenex" : .DB명 = ""
            DatabaseManager.g_strDBServer = .DB서버 : DatabaseManager.g_strDBPort = .DB포트
            DatabaseManager.g_strID = .DB_UID : DatabaseManager.g_strPWD = .DB_PWD
        End With
        Dim oTable As New cls데이터테이블("")
        oTable.테이블명변경("MYSQL")
        DatabaseManager.openDB도소매관리(g_odbcConnection, Now, False)
        execute("DROP DATABASE IF EXISTS " & DB명)
        cls데이터테이블.createDatabase("", DB명)
        g_작업환경.DB명 = DB명
        DatabaseManager.openDB도소매관리(g_odbcConnection, Now, False)
        oTable.create전체("")
        Dim 직원 As New cls직원마스터 With {.사용자아이디 = "tester", .사용자암호 = "pw", .직원번호 = "1", .직원명 = "홍길동"}
        직원.필드값검사(직원)
        직원.write직원마스터레코드(직원, DatabaseManager.cls작업종류.추가)
        ' The shared settings as the start loads them (check환경설정); they end in getDBConfig, which
        ' names the tables of this database.
        g_작업환경.DB명_사업장정보 = DB명
        g_작업환경.환경설정.get공용환경값(g_작업환경)
    End Sub

    Public Shared Sub execute(ByVal strSQL As String)
        Dim cmd As Odbc.OdbcCommand = Nothing, rd As Odbc.OdbcDataReader = Nothing
        DatabaseManager.setodbcCmd(cmd, rd)
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>The first value that a query of the test reads.</summary>
    Public Shared Function 값(ByVal sql As String) As String
        Dim cmd As Odbc.OdbcCommand = Nothing, rd As Odbc.OdbcDataReader = Nothing
        DatabaseManager.setodbcCmd(cmd, rd)
        cmd.CommandText = sql
        Return Convert.ToString(cmd.ExecuteScalar())
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        execute("DROP DATABASE IF EXISTS " & DB명)
        DatabaseManager.closeDB도소매관리()
    End Sub
End Class

''' <summary>
''' The tester logged in on the fixture's database, and a timer that closes message boxes and error
''' dialogs and keeps their text in m_대화상자.
''' </summary>
Public MustInherit Class LoggedInScreenTests
    Implements IDisposable

    Protected ReadOnly m_대화상자 As New List(Of String)
    Private WithEvents m_timer As New Timer With {.Interval = 200}

    Protected Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
        g_작업환경.DB명 = StartDatabaseFixture.DB명
        DatabaseManager.openDB도소매관리(g_odbcConnection, Now, False)
        Assert.True(New frmLogin().login("tester", "pw"))
        g_작업환경.set작업일자(Today)
        m_timer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_timer.Dispose()
    End Sub

    Private Sub m_timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_timer.Tick
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            If f.Visible AndAlso (TypeOf f Is MessageDialog OrElse f.GetType().Name = "MessageBoxForm") Then
                m_대화상자.Add(If(TypeOf f Is MessageDialog, CType(f, MessageDialog).m_strMsg,
                                 CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f))))
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>All rights on a screen for the tester, or none with 사용거부 "Y".</summary>
    Friend Shared Sub 권한(ByVal 화면번호 As String, Optional ByVal 사용거부 As String = "N")
        Dim 권한 As New cls사용권한("") With {.화면번호 = 화면번호, .사용자아이디 = "tester", .사용권한모든권한 = "Y",
            .사용권한추가 = "Y", .사용권한수정 = "Y", .사용권한폐기 = "Y", .사용권한조회 = "Y", .사용권한인쇄 = "Y", .사용거부 = 사용거부}
        Assert.True(권한.write레코드(DatabaseManager.cls작업종류.수정))
    End Sub

    ''' <summary>Opens the screen of a menu key as the main menu does, with all rights on it.</summary>
    Protected Function 메뉴(ByVal key As String) As Form
        권한(key)
        Call New frmMain().launch화면(key)
        대기()
        Dim f As Form = CType(GetType(Dialog).GetField("Dialog" & key).GetValue(Nothing), Form)
        Assert.True(f.Visible, key & ": " & String.Join(" | ", m_대화상자.ToArray()))
        Return f
    End Function

    ''' <summary>Lets the program handle its messages for half a second.</summary>
    Protected Shared Sub 대기()
        Dim sw As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < 500
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub
End Class

''' <summary>
''' The start: the login against 직원마스터 and the menu dispatch of frmMain.
''' </summary>
Public Class StartTests
    Implements IClassFixture(Of StartDatabaseFixture)

    Public Sub New(ByVal fixture As StartDatabaseFixture)
    End Sub

    <Fact>
    Public Sub LoginTakesTheRightPasswordOnly()
        Dim frm As New frmLogin
        Assert.False(frm.login("tester", "wrong"))
        Assert.False(frm.login("nobody", "pw"))
        Assert.True(frm.login("tester", "pw"))
        Assert.Equal("tester", g_작업환경.작업자아이디)
        Assert.Equal("홍길동", g_작업환경.작업자명)
    End Sub

    <Fact>
    Public Sub MenuKeyOpensItsScreenWhenTheUserHasTheRights()
        Assert.True(New frmLogin().login("tester", "pw"))
        Dim 권한 As New cls사용권한("") With {.화면번호 = "6012", .사용자아이디 = "tester", .사용권한모든권한 = "Y", .사용권한조회 = "Y", .사용거부 = "N"}
        Assert.True(권한.write레코드(DatabaseManager.cls작업종류.추가))

        Dim frm As New frmMain
        frm.launch화면("6012")
        Assert.NotNull(Dialog6012)
        Assert.True(Dialog6012.Visible)
        Dialog6012.Close()
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ATinySavedWindowSizeGivesTheDefaultSize()
        ' The main window's saved size (0001's Width/Height, as saveFormConfig stores it) is 120 x 80.
        cls환경설정.setConfigString폴더별("Width", "120", "0001")
        cls환경설정.setConfigString폴더별("Height", "80", "0001")
        Dim frm As New frmMain
        GetType(frmMain).GetMethod("loadFormConfig", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, Nothing)
        Assert.Equal(New Drawing.Size(1100, 700), frm.Size)
        frm.Dispose()
    End Sub
End Class
