''' <summary>
''' Issue 25: the base-info screens 6010 and 6170 save what their 추가/수정 buttons are given, and
''' answer 엑셀파일로저장 behind the licence gate with the gate's own message.
''' </summary>
Public Class BaseInfoScreensTests
    Inherits LoggedInScreenTests
    Implements IClassFixture(Of StartDatabaseFixture)

    Private Shared Sub 권한(ByVal 화면번호 As String)
        Dim 권한 As New cls사용권한("") With {.화면번호 = 화면번호, .사용자아이디 = "tester", .사용권한모든권한 = "Y",
            .사용권한추가 = "Y", .사용권한수정 = "Y", .사용권한폐기 = "Y", .사용권한조회 = "Y", .사용권한인쇄 = "Y", .사용거부 = "N"}
        Assert.True(권한.write레코드(DatabaseManager.cls작업종류.수정))
    End Sub

    Private Shared Function ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Sub 툴클릭(ByVal f As Form, ByVal key As String)
        MenuScreensTests.툴(f, key).PerformClick()
        대기()
    End Sub

    Private Shared Function 값(ByVal sql As String) As String
        Dim cmd As Odbc.OdbcCommand = Nothing, rd As Odbc.OdbcDataReader = Nothing
        DatabaseManager.setodbcCmd(cmd, rd)
        cmd.CommandText = sql
        Return Convert.ToString(cmd.ExecuteScalar())
    End Function

    <Fact>
    Public Sub BusinessPlaceInfoForm_AddsAndEditsASiteAndKeepsOpenBehindTheExcelGate()
        권한("6010")
        Dim main As New frmMain
        main.launch화면("6010")
        대기()
        Dim f As BusinessPlaceInfoForm = Dialog6010
        툴클릭(f, "추가")
        ctl(Of TextBox)(f, "ed사업장코드").Text = "B01"
        ctl(Of TextBox)(f, "ed사업장명").Text = "부산지점"
        ctl(Of TextBox)(f, "ed사업자번호").Text = "605-81-12345"
        ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btnAppend").PerformClick()
        Assert.Equal("부산지점", 값("select 사업장명 from " & cls사업장정보.TBLNAME_사업장정보 & " where 사업장코드='B01'"))
        Assert.Equal("부산지점", f.spread사업장정보.ActiveSheet.Cells(f.spread사업장정보.ActiveSheet.ActiveRowIndex, cls사업장정보.COL_LIST.사업장명).Text)

        툴클릭(f, "수정")
        ctl(Of TextBox)(f, "ed사업장명").Text = "부산영업소"
        ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btnWrite").PerformClick()
        Assert.Equal("부산영업소", 값("select 사업장명 from " & cls사업장정보.TBLNAME_사업장정보 & " where 사업장코드='B01'"))
        Assert.Empty(m_대화상자)

        툴클릭(f, "엑셀파일로저장")
        Assert.Single(m_대화상자)
        Assert.StartsWith("사용자 인증을 받지 않아", m_대화상자(0))
        Assert.False(f.IsDisposed)
        f.Close()
        main.Dispose()
    End Sub

    <Fact>
    Public Sub DialogForm6170_AddsAPriceGrade()
        권한("6170")
        Dim main As New frmMain
        main.launch화면("6170")
        대기()
        Dim f As DialogForm6170 = Dialog6170
        툴클릭(f, "추가")
        ctl(Of TextBox)(f, "ed가격등급명").Text = "VIP가격"
        ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btnAppend").PerformClick()
        Assert.Equal("1", 값("select count(*) from " & cls상품가격등급.TBLNAME_상품가격등급 & " where 가격등급명='VIP가격'"))
        Assert.Empty(m_대화상자)
        f.Close()
        main.Dispose()
    End Sub
End Class
