''' <summary>
''' Korean text through the program's ODBC path (MariaDB's driver, euckr tables), with 동 (U+B3D9),
''' whose UTF-16 low byte D9 the driver took for a surrogate pair until stubs/odbc-fix mended it.
''' </summary>
Public Class KoreanTextTests
    Implements IClassFixture(Of StartDatabaseFixture)

    Public Sub New(ByVal fixture As StartDatabaseFixture)
    End Sub

    <Fact>
    Public Sub EmployeeRecordKeepsTextWithDong()
        ' Bound parameters: 동 once gained a NUL at the end of a value and swallowed the next character.
        Dim 직원 As New cls직원마스터 With {.사용자아이디 = "kr", .사용자암호 = "pw", .직원번호 = "2", .직원명 = "홍길동",
                                          .직원주소 = "동해시 동해대로 1", .직원부서 = "영업동"}
        직원.필드값검사(직원)
        Assert.True(직원.write직원마스터레코드(직원, DatabaseManager.cls작업종류.추가))

        Dim 읽기 As New cls직원마스터 With {.사용자아이디 = "kr"}
        Assert.True(읽기.read레코드BY사용자아이디(""))
        Assert.Equal("홍길동", 읽기.직원명)
        Assert.Equal("동해시 동해대로 1", 읽기.직원주소)
        Assert.Equal("영업동", 읽기.직원부서)
    End Sub

    <Fact>
    Public Sub WorkStatusListFindsItsColumn작업동작()
        ' Column names: 작업동작 once came back as 작업동 and the list failed.
        Dim 직원 As New cls직원마스터 With {.사용자아이디 = "kr2", .사용자암호 = "pw", .직원번호 = "3", .직원명 = "김동수"}
        직원.필드값검사(직원)
        Assert.True(직원.write직원마스터레코드(직원, DatabaseManager.cls작업종류.추가))
        Assert.True(New frmLogin().login("kr2", "pw"))

        Dim 상태 As New cls작업상태 With {.검색조건_작업일자 = g_작업환경.로그인일시, .검색조건_종료일자 = g_작업환경.로그인일시}
        Dim spread As New FarPoint.Win.Spread.FpSpread
        spread.ActiveSheet.ColumnCount = cls작업상태.COL_LIST.COUNT
        Assert.True(상태.loadSpread작업상태(spread))
        Assert.Equal(1, spread.ActiveSheet.RowCount)
        Assert.Equal("김동수", spread.ActiveSheet.Cells(0, cls작업상태.COL_LIST.사용자명).Text)
        Assert.Equal(cls공통.getScrId(frmLogin.SCR_ID) & ":로그인", spread.ActiveSheet.Cells(0, cls작업상태.COL_LIST.현재작업).Text)
    End Sub
End Class
