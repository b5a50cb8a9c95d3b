Imports System.Net
Imports System.Threading
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinExplorerBar

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The timers and image lists sit in components, so they stop with the window.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when the designer created no component, hence the check before
        ' disposing it.
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

#Region "시작 및 종료"
    ''' <summary>
    ''' The start: window items, settings (first-run settings screen when there are none), login,
    ''' the main screen's checks and patches, then the update check thread.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' check환경설정 sets this by reference, and it tells the settings screen whether this is the
        ' very first run.
        Dim bIsFirstRun As Boolean
        ' Menu, toolbar and button handlers stay gated for the whole startup.
        m_bDoEvents = False
        Try
            initFirst()

            ' After the settings screen closes, the settings are checked again. The screen has to
            ' report success and also leave valid settings, or the main window closes and the
            ' program ends.
            If g_작업환경.check환경설정(ScreenId, bIsFirstRun) = False Then
                Dim frm As New EnvironmentSettingsForm
                frm.m_bFirstRun = bIsFirstRun
                frm.ShowDialog()
                If frm.m_bSuccess = False OrElse g_작업환경.check환경설정(ScreenId, bIsFirstRun) = False Then
                    Close()
                    Exit Sub
                End If
            End If

            ' A failed or cancelled login closes the main window before any screen is prepared.
            If processLogin() = False Then
                Close()
                Exit Sub
            End If

            ' The progress window opens before initForms runs. Here it is hidden only when
            ' initForms returns False.
            _dialog = New ProgressForm
            _dialog.Show()
            If initForms() = False Then _dialog.Visible = False
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' The update check stays silent when the server can't be reached.
        Try
            createUpdateCheckThread()
        Catch ex As Exception
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The form settings are saved before the logout is recorded in the work status.
        saveFormConfig()
        cls작업상태.logout(ScreenId)
    End Sub
#End Region

#Region "메뉴 처리"
    Private Sub ToolbarManager_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles ToolbarManager.ToolClick
        If Not m_bDoEvents Then Exit Sub
        ' The toolbar tool's key goes unchanged to launch화면, which maps basic-toolbar names and
        ' checks rights.
        launch화면(e.Tool.Key)
    End Sub

    Private Sub ExplorerBar_ItemClick(ByVal sender As Object, ByVal e As ItemEventArgs) Handles ExplorerBar.ItemClick
        If Not m_bDoEvents Then Exit Sub
        ' An item opens its screen only while set기능사용여부 leaves the menu tool of that key usable.
        Dim strKey As String = CStr(e.Item.Tag)
        ' The explorer item's Tag holds the key of the matching toolbar tool, whose shared
        ' properties decide whether the item may open a screen.
        With ToolbarManager.Tools(strKey).SharedProps
            If .Visible And .Enabled Then launch화면(strKey)
        End With
    End Sub

    ''' <summary>
    ''' Opens the screen of a menu key when the user's rights (사용권한) allow it. Keys that no
    ''' launch sub or Dialog entry serves do nothing.
    ''' </summary>
    Public Sub launch화면(ByVal strKey As String)
        ' Every case either sets 화면 or exits, so 화면 is never Nothing when it is invoked below.
        Dim 화면 As Action = Nothing
        ' 기본툴바의 단추와 월결산[Ctrl+F6]은 그 화면의 키로 연다 (같은 사용권한 검사).
        Dim n툴 As Integer = Array.IndexOf("전표입력 전표입력2 일괄매입 일괄매출 일괄카드 오픈마켓입금 일결산 현금출납장 계좌잔액 카드잔액 상품현재고 외상잔액 일마감작업 월결산".Split(" "c), strKey)
        If n툴 >= 0 Then strKey = "2100 2102 2010 2020 2030 2032 2510 3010 3020 3030 4100 5300 3005 2520".Split(" "c)(n툴)
        Try
            Select Case strKey
                ' Closing and the web link exit at once, so no rights record is read for them.
                Case "종료" : Close() : Exit Sub
                Case "10098" : open링크("http://" & llb만상웹사이트.Text) : Exit Sub
                ' These keys open through their own launch subs, which run only after the rights
                ' check below.
                Case "1100" : 화면 = AddressOf launch1100
                Case "1200" : 화면 = AddressOf launch1200
                Case "2710" : 화면 = AddressOf launch2710
                Case "2720" : 화면 = AddressOf launch2720
                Case "2810" : 화면 = AddressOf launch2810
                Case "2820" : 화면 = AddressOf launch2820
                Case "2920" : 화면 = AddressOf launch2920
                Case "2929" : 화면 = AddressOf launch2929
                Case "2930" : 화면 = AddressOf launch2930
                Case "2939" : 화면 = AddressOf launch2939
                Case "4110" : 화면 = AddressOf launch4110
                Case "4200" : 화면 = AddressOf launch4200
                Case "4210" : 화면 = AddressOf launch4210
                Case "4220" : 화면 = AddressOf launch4220
                Case "4222" : 화면 = AddressOf launch4222
                Case "4230" : 화면 = AddressOf launch4230
                Case "4300" : 화면 = AddressOf launch4300
                Case "4310" : 화면 = AddressOf launch4310
                Case "4320" : 화면 = AddressOf launch4320
                Case "4330" : 화면 = AddressOf launch4330
                Case "4340" : 화면 = AddressOf launch4340
                Case "5100" : 화면 = AddressOf launch5100
                Case "5210" : 화면 = AddressOf launch5210
                Case "5300" : 화면 = AddressOf launch5300
                Case "5302" : 화면 = AddressOf launch5302
                Case "5310" : 화면 = AddressOf launch5310
                Case "5320" : 화면 = AddressOf launch5320
                Case "5330" : 화면 = AddressOf launch5330
                Case "5600" : 화면 = AddressOf launch5600
                Case "5602" : 화면 = AddressOf launch5602
                Case "5604" : 화면 = AddressOf launch5604
                Case "5606" : 화면 = AddressOf launch5606
                Case "5610" : 화면 = AddressOf launch5610
                Case "5620" : 화면 = AddressOf launch5620
                Case "5621" : 화면 = AddressOf launch5621
                Case "5622" : 화면 = AddressOf launch5622
                ' EnsureDialog prepares the form field and reports whether it is usable. Reusing
                ' the field means each of these keys keeps a single window, which show화면 shows or
                ' focuses again.
                Case "2100" : 화면 = Sub() If EnsureDialog2100() Then show화면(Dialog2100)
                Case "2102" : 화면 = Sub() If EnsureDialog2102() Then show화면(Dialog2102)
                Case "2200" : 화면 = Sub() If EnsureDialog2200() Then show화면(Dialog2200)
                Case "2310" : 화면 = Sub() If EnsureDialog2310() Then show화면(Dialog2310)
                Case "2330" : 화면 = Sub() If EnsureDialog2330() Then show화면(Dialog2330)
                Case "2510" : 화면 = Sub() If EnsureDialog2510() Then show화면(Dialog2510)
                Case "2530" : 화면 = Sub() If EnsureDialog2530() Then show화면(Dialog2530)
                Case "3001" : 화면 = Sub() If EnsureDialog3001() Then show화면(Dialog3001)
                Case "3005" : 화면 = Sub() If EnsureDialog3005() Then show화면(Dialog3005)
                Case "3006" : 화면 = Sub() If EnsureDialog3006() Then show화면(Dialog3006)
                Case "3010" : 화면 = Sub() If EnsureDialog3010() Then show화면(Dialog3010)
                Case "3020" : 화면 = Sub() If EnsureDialog3020() Then show화면(Dialog3020)
                Case "3030" : 화면 = Sub() If EnsureDialog3030() Then show화면(Dialog3030)
                Case "3070" : 화면 = Sub() If EnsureDialog3070() Then show화면(Dialog3070)
                Case "3160" : 화면 = Sub() If EnsureDialog3160() Then show화면(Dialog3160)
                ' The sub-ledger screens are built fresh each time, from a screen ID and the
                ' account codes they cover; 3170 covers two loan accounts.
                Case "3170" : 화면 = Sub() show화면(New SubLedgerForm("3170-대여금대장", New String() {cls계정코드.단기대여금, cls계정코드.장기대여금}))
                Case "3180" : 화면 = Sub() show화면(New SubLedgerForm("3180-소모품비대장", New String() {cls계정코드.소모품비}))
                Case "3210" : 화면 = Sub() If EnsureDialog3210() Then show화면(Dialog3210)
                Case "3220" : 화면 = Sub() If EnsureDialog3220() Then show화면(Dialog3220)
                Case "3230" : 화면 = Sub() If EnsureDialog3230() Then show화면(Dialog3230)
                Case "3240" : 화면 = Sub() If EnsureDialog3240() Then show화면(Dialog3240)
                Case "3310" : 화면 = Sub() If EnsureDialog3310() Then show화면(Dialog3310)
                Case "3320" : 화면 = Sub() If EnsureDialog3320() Then show화면(Dialog3320)
                Case "4100" : 화면 = Sub() If EnsureDialog4100() Then show화면(Dialog4100)
                Case "4102" : 화면 = Sub() If EnsureDialog4102() Then show화면(Dialog4102)
                Case "4120" : 화면 = Sub() If EnsureDialog4120() Then show화면(Dialog4120)
                Case "5630" : 화면 = Sub() If EnsureDialog5630() Then show화면(Dialog5630)
                Case "5640" : 화면 = Sub() If EnsureDialog5640() Then show화면(Dialog5640)
                Case "5700" : 화면 = Sub() If EnsureDialog5700() Then show화면(Dialog5700)
                Case "5710" : 화면 = Sub() If EnsureDialog5710() Then show화면(Dialog5710)
                Case "5720" : 화면 = Sub() If EnsureDialog5720() Then show화면(Dialog5720)
                Case "5800" : 화면 = Sub() If EnsureDialog5800() Then show화면(Dialog5800)
                Case "6010" : 화면 = Sub() If EnsureDialog6010() Then show화면(Dialog6010)
                Case "6012" : 화면 = Sub() If EnsureDialog6012() Then show화면(Dialog6012)
                Case "6100" : 화면 = Sub() If EnsureDialog6100() Then show화면(Dialog6100)
                Case "6160" : 화면 = Sub() If EnsureDialog6160() Then show화면(Dialog6160)
                Case "6170" : 화면 = Sub() If EnsureDialog6170() Then show화면(Dialog6170)
                Case "6171" : 화면 = Sub() If EnsureDialog6171() Then show화면(Dialog6171)
                Case "6172" : 화면 = Sub() If EnsureDialog6172() Then show화면(Dialog6172)
                Case "6200" : 화면 = Sub() If EnsureDialog6200() Then show화면(Dialog6200)
                Case "6300" : 화면 = Sub() If EnsureDialog6300() Then show화면(Dialog6300)
                Case "6400" : 화면 = Sub() If EnsureDialog6400() Then show화면(Dialog6400)
                Case "6500" : 화면 = Sub() If EnsureDialog6500() Then show화면(Dialog6500)
                Case "7010" : 화면 = Sub() If EnsureDialog7010() Then show화면(Dialog7010)
                Case "7011" : 화면 = Sub() If EnsureDialog7011() Then show화면(Dialog7011)
                Case "8001" : 화면 = Sub() If EnsureDialog8001() Then show화면(Dialog8001)
                Case "8002" : 화면 = Sub() If EnsureDialog8002() Then show화면(Dialog8002)
                Case "8003" : 화면 = Sub() If EnsureDialog8003() Then show화면(Dialog8003)
                Case "8004" : 화면 = Sub() If EnsureDialog8004() Then show화면(Dialog8004)
                ' 8110 ensures the 7010 screen and calls its launch8110 instead of showing 7010
                ' itself.
                Case "8110" : 화면 = Sub() If EnsureDialog7010() Then Dialog7010.launch8110()
                ' The import screen opens modally on every call. m_strCallerID gets the key, so
                ' the screen can tell 8080 from 8081.
                Case "8080", "8081" : 화면 = Sub() Call New ExcelImportForm With {.m_strCallerID = strKey}.ShowDialog()
                ' new화면 replaces the field when it is empty or its form was closed, so closing one
                ' of these screens and choosing it again builds a new one.
                Case "2010" : 화면 = Sub() show화면(new화면(Dialog2010))
                Case "2020" : 화면 = Sub() show화면(new화면(Dialog2020))
                Case "2030" : 화면 = Sub() show화면(new화면(Dialog2030))
                Case "2032" : 화면 = Sub() show화면(new화면(Dialog2032))
                Case "3040" : 화면 = Sub() show화면(new화면(Dialog3040))
                Case "3330" : 화면 = Sub() show화면(new화면(Dialog3330))
                Case "3340" : 화면 = Sub() show화면(new화면(Dialog3340))
                Case "3350" : 화면 = Sub() show화면(new화면(Dialog3350))
                Case "8005" : 화면 = Sub() show화면(new화면(Dialog8005))
                ' The settlement report is built fresh each time, set up as the monthly report
                ' through its screen ID and 작업종류 "월".
                Case "2520" : 화면 = Sub() show화면(New SettlementReportForm With {.SCR_ID = "2520-월결산보고서", .m_str작업종류 = "월"})
                ' These forms are created anew on every call, so choosing the key again opens
                ' another window.
                Case "9510" : 화면 = Sub() show화면(New SalesVoucherForm)
                Case "9520" : 화면 = Sub() show화면(New CustomerBalanceForm2)
                Case "9521" : 화면 = Sub() show화면(New VendorLedgerForm)
                Case "9530" : 화면 = Sub() show화면(New PeddlerStockLedgerForm)
                Case "9531" : 화면 = Sub() show화면(New StockLedgerForm)
                ' The second settings screen opens modally each time.
                Case "9590" : 화면 = Sub() Call New EnvironmentSettingsForm2().ShowDialog()
                Case Else : Exit Sub
            End Select

            ' The lookup uses the mapped key, so a toolbar button and its screen key share one
            ' rights record. The screens are wrapped in lambdas so that a denied user gets the
            ' message before any form is created.
            Dim 권한 As New cls사용권한(ScreenId)
            권한.read사용권한레코드(strKey, g_작업환경.작업자아이디)
            If 권한.have거부권한() Then
                MsgBox("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            화면()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub show화면(ByVal frm As Form)
        ' A hidden form is shown and a visible one is just given the focus.
        If Not frm.Visible Then frm.Show()
        frm.Focus()
    End Sub

    ''' <summary>
    ''' For the Dialog entries that have no EnsureDialog: a new screen when there is none or it was
    ''' closed.
    ''' </summary>
    Private Function new화면(Of T As {Form, New})(ByRef frm As T) As T
        ' Because frm is ByRef, the new instance is written back into the caller's Dialog field,
        ' which is then reused.
        If frm Is Nothing OrElse frm.IsDisposed Then frm = New T
        Return frm
    End Function
#End Region

#Region "쓰레드 및 업데이트 검사"
    ''' <summary>
    ''' Starts the update check thread again (a running one is stopped) against the update server
    ''' of the settings: 제품업데이트서버, or the saved UpdateServer ("host" or "host:port").
    ''' </summary>
    Private Sub createUpdateCheckThread()
        ' disableThread clears this flag, which stops the check from being started.
        If Not m_bCanRunCheckUpdate Then Exit Sub

        Dim strHost As String = g_작업환경.제품업데이트서버
        ' A saved UpdateServer value takes precedence over the product server in the settings.
        If cls환경설정.getUpdateServer() <> "" Then strHost = cls환경설정.getUpdateServer()
        Dim nPort As Integer = 1502
        ' A host with a port is split. For example, "host:1600" gives host "host" and port 1600;
        ' with no colon the port stays 1502.
        If strHost.Contains(":") Then nPort = CInt(strHost.Split(":"c)(1)) : strHost = strHost.Split(":"c)(0)
        ' The first resolved address and the port are stored in fields for the thread method to
        ' connect to.
        m_ipHostInfo = Dns.Resolve(strHost)
        m_remoteEP = New IPEndPoint(m_ipHostInfo.AddressList(0), nPort)

        ' A running check is aborted before a new one is created, so at most one check thread
        ' exists at a time.
        If m_threadCheckUpdate IsNot Nothing AndAlso m_threadCheckUpdate.IsAlive Then m_threadCheckUpdate.Abort()
        m_threadCheckUpdate = New Thread(AddressOf threadCheckUpdate_Method)
        ' As a background thread it does not keep the process alive once the main window has
        ' closed.
        m_threadCheckUpdate.IsBackground = True
        m_threadCheckUpdate.Start()
    End Sub

    Private Sub disableThread()
        m_bCanRunCheckUpdate = False
        m_bCanRun작업상태갱신 = False
    End Sub

    Private Sub enableThread()
        m_bCanRunCheckUpdate = True
        m_bCanRun작업상태갱신 = True
    End Sub

    ''' <summary>
    ''' Asks the update server about the licence key (KIND 0) and whether updates are allowed
    ''' (KIND 6); the replies are kept by clsUpdate.
    ''' </summary>
    Private Sub validANO()
        ' The Finally block sets m_validANoDone even when there is no connection or a request
        ' throws, so anyone waiting on it is released.
        Try
            If m_client IsNot Nothing AndAlso m_client.Connected Then
                ' The two requests go one after the other, and each reply is awaited before the
                ' next request is sent.
                For Each strKind As String In New String() {"0", "6"}
                    With g_작업환경
                        m_update.doRQCHKANO(.회사정보.사업자번호, .회사정보.상호, strKind, .인증키)
                    End With
                    m_update.waitRQCHKANO()
                Next
                ' Any reply other than "불가", including an empty one, leaves updates allowed.
                m_b업데이트가능 = (clsUpdate.m_str업데이트가능여부 <> "불가")
                ' The counter rises only when the requests were actually sent over a connection.
                m_nCheckANoCount += 1
            End If
        Finally
            m_validANoDone.Set()
        End Try
    End Sub

    Public Sub addlog(ByVal strMsg As String, Optional ByVal bCRLF As Boolean = True)
        ' The update thread may log too. BeginInvoke queues the same call on the UI thread without
        ' blocking the caller.
        If lboDebug.InvokeRequired Then
            lboDebug.BeginInvoke(New Action(Of String, Boolean)(AddressOf addlog), strMsg, bCRLF)
            Exit Sub
        End If
        lboDebug.Items.Add(strMsg)
    End Sub

    ''' <summary>
    ''' sb1 exposes StatusBar2 to other code in the project.
    ''' </summary>
    Friend ReadOnly Property sb1() As StatusBar
        Get
            Return StatusBar2
        End Get
    End Property

    Private Sub Timer_업데이트검사_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_업데이트검사.Tick
        ' The timer turns itself off on each tick, and a new check starts only when no check
        ' thread is alive.
        Timer_업데이트검사.Enabled = False
        If m_threadCheckUpdate Is Nothing OrElse Not m_threadCheckUpdate.IsAlive Then createUpdateCheckThread()
    End Sub

    Private Sub btnRQCHKANO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRQCHKANO.Click
        If Not m_bDoEvents Then Exit Sub
        validANO()
    End Sub

    Private Sub btnRQLOGOUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRQLOGOUT.Click
        If Not m_bDoEvents Then Exit Sub
        If m_update IsNot Nothing Then m_update.logout()
    End Sub

    Private Sub setDebugTab()
        lboDebug.Items.Clear()
    End Sub

    ''' <summary>
    ''' The work statistics need the rights of 2510 (일결산 보고서); they stay in m_사용권한.
    ''' </summary>
    Private Function canRun2510() As Boolean
        ' A new rights object replaces m_사용권한 on every call, so it always holds the rights of the
        ' current user.
        m_사용권한 = New cls사용권한(ScreenId)
        m_사용권한.read사용권한레코드("2510", g_작업환경.작업자아이디)
        Return Not m_사용권한.have거부권한()
    End Function
#End Region

#Region "작업 설정, 작업 상태, 작업 로그, 시간"
    Private Sub set작업설정()
        ' The gate is closed while the controls are filled so their change events do nothing. The
        ' old value is restored rather than True, so a call made during startup does not open the
        ' gate early.
        Dim old_bDoEvents As Boolean = m_bDoEvents
        m_bDoEvents = False
        With g_작업환경
            dt작업일자.Value = .작업일자
            edDB서버.Text = .DB서버
            chk부가세포함매입단가.Checked = .b부가세포함매입단가
            chk부가세포함매출단가.Checked = .b부가세포함단가
            chk매입세액계산.Checked = .b부가세계산여부_매입
            chk매출세액계산.Checked = .b부가세계산여부
            ed수량소수점.Text = CStr(.n소수점자릿수_수량)
            ed단가소수점.Text = CStr(.n소수점자릿수_단가)
            ed금액소수점.Text = CStr(.n소수점자릿수)
            ed계산서소수점.Text = CStr(.n소수점자릿수_세금계산서)
            ed거래명세서프린터명.Text = .거래명세서_프린터명
            ed거래명세서출력양식종류.Text = .거래명세서_출력양식종류
            chk거래명세서인감도장출력여부.Checked = .거래명세서_b인감도장출력여부
            chk거래명세서외상잔액표시여부.Checked = .거래명세서_b외상잔액표시여부
            ed세금계산서프린터명.Text = .세금계산서_프린터명
            ed세금계산서기본품명.Text = .세금계산서_기본품목명
            chk세금계산서인감도장출력여부.Checked = .세금계산서_b인감도장출력여부
            ed일반보고서프린터명.Text = .일반보고서_프린터명
            ed일반보고서글꼴이름.Text = .일반보고서_자료글꼴_이름
            ed일반보고서글꼴크기.Text = CStr(.일반보고서_자료글꼴_크기)
            rb이동평균단가.Checked = .b이동평균단가
            ' Both radio buttons are set explicitly, so the display matches the setting whichever
            ' way it was before.
            rb최종매입단가.Checked = Not .b이동평균단가
            ed엑셀파일저장위치.Text = cls작업환경.출력문서폴더
            ed인증키.Text = .인증키
        End With
        m_bDoEvents = old_bDoEvents
    End Sub

    Private Sub set작업상태()
        ' The status object is created on first use and reused on every timer tick.
        If m_작업상태 Is Nothing Then m_작업상태 = New cls작업상태(ScreenId)
        With m_작업상태
            ' The spread's rows follow the period and keyword from the search panel on the status
            ' tab.
            .검색조건_작업일자 = dt시작일자.Value
            .검색조건_종료일자 = dt종료일자.Value
            .검색조건_검색어 = Trim(ed검색어.Text)
            .loadSpread작업상태(spread작업상태)
        End With
        ' The label shows the state name of the ODBC connection, for example "Open".
        lb서버상태.Text = DatabaseManager.g_odbcConnection.State.ToString()
        lbClientName.Text = Environment.MachineName
    End Sub

    Private Sub set작업로그()
        If m_작업이벤트 Is Nothing Then m_작업이벤트 = New cls작업이벤트
        With m_작업이벤트
            .scrid = ScreenId
            .검색조건_작업일자 = dt시작일자_작업로그.Value
            .검색조건_종료일자 = dt종료일자_작업로그.Value
            .검색조건_검색어 = Trim(ed검색어_작업로그.Text)
            ' Val turns a blank or non-numeric entry into 0.
            .검색조건_최대개수 = CInt(Val(ed최대개수_작업로그.Text))
            .loadSpread작업로그(spread작업로그)
        End With
    End Sub

    Private Sub timer_시간표시_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timer_시간표시.Tick
        display일시()
    End Sub

    Private Sub timer_작업상태갱신_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timer_작업상태갱신.Tick
        ' The periodic refresh waits for startup to finish and also stops while disableThread has
        ' cleared its flag.
        If Not m_bDoEvents Or Not m_bCanRun작업상태갱신 Then Exit Sub
        Try
            set작업상태()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not m_bDoEvents Then Exit Sub
        set작업상태()
    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If Not m_bDoEvents Or e.KeyCode <> Keys.Enter Then Exit Sub
        set작업상태()
    End Sub

    Private Sub btn검색_작업로그_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색_작업로그.Click
        If Not m_bDoEvents Then Exit Sub
        set작업로그()
    End Sub

    Private Sub ed검색어_작업로그_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어_작업로그.KeyDown
        If Not m_bDoEvents Or e.KeyCode <> Keys.Enter Then Exit Sub
        set작업로그()
    End Sub

    ''' <summary>
    ''' A click on the label picks the font of the general reports.
    ''' </summary>
    Private Sub UltraLabel6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UltraLabel6.Click
        If Not m_bDoEvents Then Exit Sub
        Dim dlg As New FontDialog
        ' Cancelling the dialog keeps the current font.
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' The font name goes to the working settings, the per-folder config and the text box, so
        ' it takes effect now and after a restart.
        g_작업환경.일반보고서_자료글꼴_이름 = dlg.Font.Name
        cls환경설정.setConfigString폴더별("일반보고서_자료글꼴_이름", dlg.Font.Name, "")
        ed일반보고서글꼴이름.Text = dlg.Font.Name
    End Sub

    ''' <summary>
    ''' The entered key goes through the program's own key check; only a valid key is kept.
    ''' </summary>
    Private Sub btn인증키확인_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn인증키확인.Click
        If Not m_bDoEvents Then Exit Sub
        With g_작업환경
            ' The key is checked against the company's registration number and name. When the
            ' check fails, the stored key stays as it was.
            If .환경설정.valid인증키(.회사정보.사업자번호, .회사정보.상호, Trim(ed인증키.Text)) = False Then
                MsgBox("인증키가 올바르지 않습니다.", MsgBoxStyle.Critical)
                Exit Sub
            End If
            .인증키 = Trim(ed인증키.Text)
            ' The accepted key is kept in the working settings and saved as a shared variable.
            cls환경설정.write공용변수값(ScreenId, "인증키", .인증키)
        End With
        MsgBox("인증키가 확인되었습니다. 올바른 인증키입니다.", MsgBoxStyle.Information)
    End Sub

    Private Sub llb환경설정_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb환경설정.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        ' Going through launch화면 means the settings link gets the same rights check as the menu
        ' entry for 7010.
        launch화면("7010")
    End Sub

    ''' <summary>
    ''' The shell opens a link with the system's browser or mail program. Mono's shell-execute never
    ''' runs xdg-open (it throws "file not found"), so there the link goes to xdg-open itself.
    ''' </summary>
    Private Sub open링크(ByVal strLink As String)
        Try
            System.Diagnostics.Process.Start(strLink)
        Catch ex As System.ComponentModel.Win32Exception
            ' Only a Win32Exception leads to the second attempt. Any other error, or a failure of
            ' the second attempt, reaches the caller.
            System.Diagnostics.Process.Start("xdg-open", strLink)
        End Try
    End Sub

    Private Sub llb만상웹사이트_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb만상웹사이트.LinkClicked, llb만상공지사항보기.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        ' Both link labels open the address in the web-site label's text.
        open링크("http://" & llb만상웹사이트.Text)
    End Sub

    Private Sub llb만상고객지원_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb만상고객지원.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        ' The mailto link addresses the product's support mail from the working settings.
        open링크("mailto:" & g_작업환경.제품AS메일)
    End Sub
#End Region

#Region "사내게시판"
    ''' <summary>
    ''' Searches the board with the search panel's conditions.
    ''' </summary>
    Private Sub set사내게시판()
        ' The board object is created on first search and then shared by the editor methods below.
        If m_게시판 Is Nothing Then m_게시판 = New cls사내게시판(ScreenId)
        With m_게시판
            .조건_자료종류 = CStr(scb사내게시판_자료종류.Value)
            ' "0" in the type list means all types and becomes an empty condition.
            If .조건_자료종류 = "0" Then .조건_자료종류 = ""
            .조건_시작일자 = sdt사내게시판_시작일자.Value
            .조건_종료일자 = sdt사내게시판_종료일자.Value
            .조건_검색어 = Trim(sed사내게시판_검색어.Text)
            .조건_완료여부 = schk사내게시판_완료.Checked
            .조건_보류여부 = schk사내게시판_보류.Checked
            .조건_취소여부 = schk사내게시판_취소.Checked
            .조건_폐기여부 = schk사내게시판_폐기.Checked
            .loadSpread(spread사내게시판)
            sed사내게시판_자료개수.Text = CStr(.결과_자료개수)
        End With
    End Sub

    ''' <summary>
    ''' Writes the editor's entry (a new one when its ID is 0) and searches again.
    ''' </summary>
    Private Sub process사내게시판_기록()
        ' The editor fields are copied into m_게시판 before writing, and the board is searched again
        ' so the list shows the result.
        get사내게시판_DialogItems()
        m_게시판.write레코드()
        set사내게시판()
    End Sub

    ''' <summary>
    ''' Starts a new entry; with bInit the editor is cleared too.
    ''' </summary>
    Private Sub process사내게시판_신규(ByVal bInit As Boolean)
        ' initKey clears the key so that the next write inserts a new entry. With bInit False the
        ' editor keeps its text, ready to be saved as a copy.
        m_게시판.initKey()
        m_게시판.initData()
        If bInit Then init사내게시판_DialogItems()
        ed사내게시판_제목.Focus()
    End Sub

    Private Sub process사내게시판_폐기()
        With m_게시판
            ' An ID of 0 means no stored entry is loaded, so there is nothing to discard.
            If .ID = 0 Then Exit Sub
            .폐기여부 = "1"
            .폐기자 = g_작업환경.작업자아이디
            .폐기일시 = DateTime.Now
            .update폐기()
        End With
        set사내게시판()
    End Sub

    Private Sub btn사내게시판_검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn사내게시판_검색.Click, pm사내게시판_새로고침.Click
        If Not m_bDoEvents Then Exit Sub
        set사내게시판()
    End Sub

    Private Sub btn사내게시판_갱신_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn사내게시판_갱신.Click
        If Not m_bDoEvents Then Exit Sub
        process사내게시판_기록()
    End Sub

    Private Sub btn사내게시판_추가_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn사내게시판_추가.Click
        If Not m_bDoEvents Then Exit Sub
        ' Only the key is cleared here, so the editor's current contents are written as a new
        ' entry.
        m_게시판.initKey()
        process사내게시판_기록()
    End Sub

    Private Sub pm사내게시판_추가_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm사내게시판_추가.Click
        If Not m_bDoEvents Then Exit Sub
        process사내게시판_신규(False)
    End Sub

    Private Sub pm사내게시판_추가_초기화포함_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm사내게시판_추가_초기화포함.Click
        If Not m_bDoEvents Then Exit Sub
        process사내게시판_신규(True)
    End Sub

    Private Sub pm사내게시판_폐기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm사내게시판_폐기.Click
        If Not m_bDoEvents Then Exit Sub
        process사내게시판_폐기()
    End Sub

    ''' <summary>
    ''' Changes to the type and status conditions search at once. Dates and the keyword take effect
    ''' through the search button or Enter.
    ''' </summary>
    Private Sub 사내게시판_검색조건_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles scb사내게시판_자료종류.ValueChanged, schk사내게시판_완료.CheckedChanged, schk사내게시판_보류.CheckedChanged, schk사내게시판_취소.CheckedChanged, schk사내게시판_폐기.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        set사내게시판()
    End Sub

    Private Sub sed사내게시판_검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sed사내게시판_검색어.KeyDown
        If Not m_bDoEvents Or e.KeyCode <> Keys.Enter Then Exit Sub
        set사내게시판()
    End Sub

    ''' <summary>
    ''' The row entered shows its entry in the editor (column 0 holds the ID).
    ''' </summary>
    Private Sub spread사내게시판_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread사내게시판.LeaveCell
        ' NewRow is below 0 when the focus leaves the sheet, and then nothing is loaded.
        If Not m_bDoEvents Or e.NewRow < 0 Then Exit Sub
        ' The gate is closed while the editor is filled. Otherwise the check-box handlers would
        ' fire and overwrite the stored completion and discard fields with the current time and
        ' user.
        m_bDoEvents = False
        Try
            ' Column 0 holds the entry ID, and checknull with "L" turns it into a number.
            m_게시판.ID = CLng(cls공통.checknull(spread사내게시판.ActiveSheet.GetValue(e.NewRow, 0), "L"))
            m_게시판.read레코드()
            set사내게시판_DialogItems()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub chk사내게시판_등록시간_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk사내게시판_등록시간.CheckedChanged
        ' This handler has no gate check, so the time column follows the check box even during
        ' loading.
        spread사내게시판.ActiveSheet.Columns.Item(3).Visible = chk사내게시판_등록시간.Checked
    End Sub

    Private Sub chk사내게시판_완료여부_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk사내게시판_완료여부.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        ed사내게시판_완료일시.Text = ""
        ' The "u" format gives "yyyy-MM-dd HH:mm:ssZ", and the trailing Z is dropped. Unchecking
        ' the box leaves the field empty.
        If chk사내게시판_완료여부.Checked Then ed사내게시판_완료일시.Text = DateTime.Now.ToString("u").Replace("Z", "")
    End Sub

    Private Sub chk사내게시판_폐기여부_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk사내게시판_폐기여부.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        ' Unchecking the box clears both fields, and checking it stamps the current user and time.
        ed사내게시판_폐기자.Text = ""
        ed사내게시판_폐기일시.Text = ""
        If chk사내게시판_폐기여부.Checked Then
            ed사내게시판_폐기자.Text = g_작업환경.작업자아이디
            ed사내게시판_폐기일시.Text = DateTime.Now.ToString("u").Replace("Z", "")
        End If
    End Sub

    ''' <summary>
    ''' The start time keeps the start date's day.
    ''' </summary>
    Private Sub dt사내게시판_등록일자_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dt사내게시판_등록일자.ValueChanged
        If Not m_bDoEvents Then Exit Sub
        ' The date part comes from the date picker and the time of day from the time picker.
        dt사내게시판_등록시간.Value = dt사내게시판_등록일자.Value.Date.Add(dt사내게시판_등록시간.Value.TimeOfDay)
    End Sub
#End Region

End Class
