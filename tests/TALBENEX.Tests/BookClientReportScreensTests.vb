Imports System.Reflection

''' <summary>
''' Issue 8: the book, statement and client report screens, each opened where the program opens it
''' (menu key or calling screen) against the company database of StartDatabaseFixture, over vouchers
''' written through the program's own classes: a sale of 10 pens to a client and a cash borrowing.
''' </summary>
Public Class BookClientReportScreensTests
    Implements IClassFixture(Of StartDatabaseFixture)

    Private Shared m_bData As Boolean = False

    Public Sub New(ByVal fixture As StartDatabaseFixture)
        Assert.True(New frmLogin().login("tester", "pw"))
        g_작업환경.set작업일자(Today)
        If m_bData Then Exit Sub
        m_bData = True
        For Each 화면번호 As String In New String() {"3001", "3005", "3006", "3010", "3070", "3160", "3310", "3320", "5330", "5600", "5610", _
                                                   "5620", "5621", "5622", "5640", "5700", "5710", "5720", "5800", "3030"}
            Dim 권한 As New cls사용권한("") With {.화면번호 = 화면번호, .사용자아이디 = "tester", .사용권한모든권한 = "Y",
                .사용권한추가 = "Y", .사용권한수정 = "Y", .사용권한폐기 = "Y", .사용권한조회 = "Y", .사용권한인쇄 = "Y", .사용거부 = "N"}
            Assert.True(권한.write레코드(DatabaseManager.cls작업종류.추가))
        Next
        write자료()
    End Sub

#Region "helpers"
    ''' <summary>The client 가나상사 (salesperson 홍길동), the pen, its sale and a cash borrowing of 500,000.</summary>
    Private Shared Sub write자료()
        Dim 거래처 As New cls거래처마스터("") With {.거래처코드 = "C001", .거래처명 = "가나상사", .상호 = "가나상사", .거래처구분 = "3",
                                                .긴급전화 = "010-1", .고객담당자 = "홍길동"}
        Assert.True(거래처.write거래처마스터레코드(거래처, DatabaseManager.cls기록종류.추가))
        Dim 여신 As New cls거래처여신한도 With {.거래처코드 = "C001", .고객담당자 = "홍길동"}
        여신.write레코드()
        Dim 상품 As New cls상품마스터("") With {.상품코드 = "P001", .상품명 = "볼펜", .창고번호 = 1}
        Assert.True(상품.write상품마스터레코드(상품, DatabaseManager.cls기록종류.추가, False, False, False, False))

        Dim 분개 As New cls자동분개
        Dim 매출 As New cls전표("") With {.거래일자 = Today, .전표종류 = cls전표종류.매출, .전표종류명 = cls전표종류명.매출, .전표보조종류 = "1",
            .거래처코드 = "C001", .거래처명 = "가나상사", .계정코드 = cls계정코드.상품매출, .공급가액 = 10000, .부가세 = 1000, .합계금액 = 11000,
            .외상금액 = 11000, .고객담당자 = "홍길동", .적요 = "볼펜 매출", .폐기여부 = "N"}
        Assert.True(매출.write전표레코드("", 매출, DatabaseManager.cls기록종류.추가))
        For Each 종류 As String In New String() {cls전표종류.매출, cls전표종류.판매위탁}
            Dim 품목 As New cls매입매출장("") With {.거래일자 = Today, .거래구분 = "1", .전표번호 = 매출.전표번호, .전표종류 = 종류, .거래처코드 = "C001",
                .상품코드 = "P001", .창고번호 = 1, .수량 = 10, .단가 = 1000, .공급가 = 10000, .부가세 = 1000, .합계금액 = 11000, .비고 = "",
                .고객담당자 = "홍길동", .폐기여부 = "N"}
            Assert.True(품목.write레코드(DatabaseManager.cls기록종류.추가))
        Next
        Assert.True(분개.전표관련자료기록("", 매출))
        Assert.True(분개.거래처관련자료기록("", 매출))

        Dim 차입 As New cls전표("") With {.거래일자 = Today, .전표종류 = cls전표종류.입금, .전표종류명 = cls전표종류명.입금, .전표보조종류 = "1",
            .계정코드 = cls계정코드.단기차입금, .계정명 = "단기차입금", .공급가액 = 500000, .합계금액 = 500000, .현금금액 = 500000,
            .적요 = "운영자금 차입", .폐기여부 = "N"}
        Assert.True(차입.write전표레코드("", 차입, DatabaseManager.cls기록종류.추가))
        Assert.True(분개.전표관련자료기록("", 차입))
    End Sub

    Private Shared Function ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function 호출(ByVal obj As Object, ByVal name As String, ParamArray args As Object()) As Object
        Dim t As Type = obj.GetType()
        Do Until t.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly) IsNot Nothing
            t = t.BaseType
        Loop
        Return t.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly).Invoke(obj, args)
    End Function

    ''' <summary>The texts of a sheet's rows, one string per row with the cells joined by "|".</summary>
    Private Shared Function 행(ByVal f As Form, ByVal spreadName As String) As List(Of String)
        Dim sheet = ctl(Of FarPoint.Win.Spread.FpSpread)(f, spreadName).ActiveSheet
        Dim rows As New List(Of String)
        For r As Integer = 0 To sheet.RowCount - 1
            Dim cells As New List(Of String)
            For c As Integer = 0 To sheet.ColumnCount - 1
                cells.Add(sheet.Cells(r, c).Text)
            Next
            rows.Add(String.Join("|", cells.ToArray()))
        Next
        Return rows
    End Function

    Private Shared Function 찾기(ByVal rows As List(Of String), ParamArray texts As String()) As String
        Return rows.Find(Function(r) Array.TrueForAll(texts, Function(t) r.Contains("|" & t & "|") OrElse r.StartsWith(t & "|")))
    End Function

    ''' <summary>Opens the screen of a menu key the way the main menu does and runs its search.</summary>
    Private Shared Function 메뉴(Of T As Form)(ByVal strKey As String, ByVal field As String) As T
        Dim main As New frmMain
        main.launch화면(strKey)
        Dim f As T = CType(GetType(Dialog).GetField(field).GetValue(Nothing), T)
        Assert.True(f.Visible)
        Return f
    End Function
#End Region

    <Fact>
    Public Sub CashBook3010_ListsTheCashReceiptWithTheBalance()
        Dim f = 메뉴(Of DialogForm3010)("3010", "Dialog3010")
        호출(f, "process검색")
        Assert.NotNull(찾기(행(f, "spread현금출납장"), "운영자금 차입", "500,000"))
        f.Close()
    End Sub
End Class
