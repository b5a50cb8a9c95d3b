''' <summary>
''' The main toolbar's buttons (기본툴바) reach launch화면 with their tool keys and open their screens
''' under those screens' rights.
''' </summary>
Public Class MainToolbarTests
    Inherits LoggedInScreenTests
    Implements IClassFixture(Of StartDatabaseFixture)

    <Fact>
    Public Sub ToolbarKeyOpensItsScreenUnderThatScreensRights()
        Dim main As New frmMain
        For Each 사용거부 As String In New String() {"Y", "N"}
            Dim 권한 As New cls사용권한("") With {.화면번호 = "5300", .사용자아이디 = "tester", .사용권한모든권한 = "Y",
                .사용권한조회 = "Y", .사용권한인쇄 = "Y", .사용거부 = 사용거부}
            Assert.True(권한.write레코드(DatabaseManager.cls작업종류.수정))
            main.launch화면("외상잔액")
            대기()
        Next
        Assert.Equal(New String() {"이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오."}, m_대화상자.ToArray())
        Assert.True(Dialog5300.Visible)
        Dialog5300.Close()
        main.Dispose()
    End Sub
End Class
