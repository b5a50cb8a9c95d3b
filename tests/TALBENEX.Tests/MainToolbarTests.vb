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
            권한("5300", 사용거부)
            main.launch화면("외상잔액")
            대기()
        Next
        Assert.Equal(New String() {"이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오."}, m_대화상자.ToArray())
        Assert.True(Dialog5300.Visible)
        Dialog5300.Close()
        main.Dispose()
    End Sub
End Class
