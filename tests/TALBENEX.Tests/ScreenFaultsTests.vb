''' <summary>
''' Faults seen on the program's screens: the company settings grid of a new company, 6100's search
''' thread with the warehouse box left blank, the Hangul retry of a Latin-typed search word (BriteTec
''' stand-in), and the card list that 6310 writes back into 6300.
''' </summary>
Public Class ScreenFaultsTests
    Implements IClassFixture(Of StartDatabaseFixture)

    Private Shared m_bData As Boolean = False

    Public Sub New(ByVal fixture As StartDatabaseFixture)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
        Assert.True(New frmLogin().login("tester", "pw"))
        g_작업환경.set작업일자(Today)
        If m_bData Then Exit Sub
        m_bData = True
        Assert.True(g_작업환경.환경설정.get공용환경값(g_작업환경))
        For Each 화면번호 As String In New String() {"6100", "6300", "6310"}
            Dim 권한 As New cls사용권한("") With {.화면번호 = 화면번호, .사용자아이디 = "tester", .사용권한모든권한 = "Y",
                .사용권한추가 = "Y", .사용권한수정 = "Y", .사용권한폐기 = "Y", .사용권한조회 = "Y", .사용권한인쇄 = "Y", .사용거부 = "N"}
            Assert.True(권한.write레코드(DatabaseManager.cls작업종류.추가))
        Next
        Dim 분류단계 As New cls상품분류단계 With {.상품분류단계 = 1, .상품분류단계명 = "대분류", .상품분류코드길이 = 3, .상품분류단계폐기여부 = "N"}
        Assert.True(분류단계.write상품분류단계레코드(분류단계, DatabaseManager.cls기록종류.추가))
        Dim 분류 As New cls상품분류("") With {.상품분류명 = "문구", .상품분류단계 = 1, .상품분류상위코드 = "", .상품분류폐기여부 = "N"}
        Assert.True(분류.write상품분류레코드(분류, DatabaseManager.cls기록종류.추가))
        For Each 코드명 As String() In New String()() {New String() {"P100", "연필"}, New String() {"P200", "지우개"}}
            Dim 상품 As New cls상품마스터("") With {.상품코드 = 코드명(0), .상품명 = 코드명(1), .창고번호 = 1}
            Assert.True(상품.write상품마스터레코드(상품, DatabaseManager.cls기록종류.추가, False, False, False, False))
        Next
    End Sub

    Private Shared Function ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function 메뉴(Of T As Form)(ByVal strKey As String, ByVal field As String) As T
        Dim main As New frmMain
        main.launch화면(strKey)
        Dim f As T = CType(GetType(Dialog).GetField(field).GetValue(Nothing), T)
        Assert.True(f.Visible)
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Searches 6100 with the word and waits until its search thread has finished.</summary>
    Private Shared Function 검색(ByVal f As ProductMasterForm, ByVal str검색어 As String) As FarPoint.Win.Spread.SheetView
        Dim btn = ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btn검색")
        For i As Integer = 1 To 2
            ctl(Of TextBox)(f, "ed검색어").Text = str검색어
            If i = 2 Then btn.PerformClick()
            For n As Integer = 1 To 200
                Application.DoEvents()
                Threading.Thread.Sleep(20)
                If btn.Text = "검색" Then Exit For
            Next
        Next
        Return ctl(Of FarPoint.Win.Spread.FpSpread)(f, "spread상품마스터").ActiveSheet
    End Function

    <Fact>
    Public Sub SettingsGridOfANewCompanyShowsThePriceMethod()
        ' The company's settings are copied from the base data; an empty 매입단가처리방법 ended the load.
        Dim spread As New FarPoint.Win.Spread.FpSpread
        spread.ActiveSheet.ColumnCount = 4
        Assert.True(g_작업환경.환경설정.loadSpread환경변수FromServer("9999", spread, True))
        Dim s = spread.ActiveSheet
        Dim r As Integer = Enumerable.Range(0, s.RowCount).First(Function(i) s.Cells(i, 0).Text = "매입단가처리방법")
        Assert.Equal("2=매출단가/요율", s.Cells(r, 1).Text)
        Assert.Contains(Enumerable.Range(0, s.RowCount), Function(i) s.Cells(i, 0).Text = "재고자산_평가방법")
    End Sub

    <Fact>
    Public Sub ProductMaster6100_SearchesWithTheWarehouseBoxLeftBlank()
        Dim f = 메뉴(Of ProductMasterForm)("6100", "Dialog6100")
        ctl(Of ComboBox)(f, "cb창고").Text = ""
        Dim s = 검색(f, "연필")
        Assert.Equal(1, s.RowCount)
        Assert.Equal("연필", ctl(Of TextBox)(f, "ed상품명").Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub ProductMaster6100_FindsALatinTypedKoreanWord()
        ' "dusvlf" is 연필 typed with the Korean IME off: the search retries through cls공통.CHangul.
        Dim f = 메뉴(Of ProductMasterForm)("6100", "Dialog6100")
        Dim s = 검색(f, "dusvlf")
        Assert.Equal(1, s.RowCount)
        Assert.Equal("P100", s.Cells(0, 1).Text)
        f.Close()
    End Sub
End Class
