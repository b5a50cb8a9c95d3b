Imports System.Reflection

''' <summary>
''' Issue 9: the product, purchase-order and shop-import screens, each opened where the program opens
''' it (menu key or calling screen) against the company database of StartDatabaseFixture. A dialog
''' that the program shows modally is driven from Application.Idle while its caller waits.
''' </summary>
Public Class ProductPurchaseImportScreensTests
    Implements IClassFixture(Of StartDatabaseFixture)

    Private Shared m_bData As Boolean = False

    Public Sub New(ByVal fixture As StartDatabaseFixture)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
        Assert.True(New frmLogin().login("tester", "pw"))
        g_작업환경.set작업일자(Today)
        If m_bData Then Exit Sub
        m_bData = True
        Assert.True(g_작업환경.getDBConfig(""))
        For Each 화면번호 As String In New String() {"4200", "4210", "4230", "4310", "4330", "6100", "6160", "6500", "1200", "5100", "2720", "2820", "2710", "8080"}
            Dim 권한 As New cls사용권한("") With {.화면번호 = 화면번호, .사용자아이디 = "tester", .사용권한모든권한 = "Y",
                .사용권한추가 = "Y", .사용권한수정 = "Y", .사용권한폐기 = "Y", .사용권한조회 = "Y", .사용권한인쇄 = "Y", .사용거부 = "N"}
            Assert.True(권한.write레코드(DatabaseManager.cls작업종류.추가))
        Next
        Dim 상품 As New cls상품마스터("") With {.상품코드 = "P100", .상품명 = "연필", .창고번호 = 1}
        Assert.True(상품.write상품마스터레코드(상품, DatabaseManager.cls기록종류.추가, False, False, False, False))
        For Each 행 As Object() In New Object()() {New Object() {cls전표종류.매입, 20.0, 300.0}, New Object() {cls전표종류.매출, 5.0, 500.0},
                                                    New Object() {cls전표종류.데모위탁, 3.0, 0.0}}
            Dim 품목 As New cls매입매출장("") With {.거래일자 = Today, .거래구분 = "1", .전표번호 = 1, .전표종류 = 행(0), .거래처코드 = "",
                .상품코드 = "P100", .창고번호 = 1, .수량 = 행(1), .단가 = 행(2), .공급가 = 행(1) * 행(2), .부가세 = 0, .합계금액 = 행(1) * 행(2),
                .비고 = "", .고객담당자 = "", .폐기여부 = "N"}
            Assert.True(품목.write레코드(DatabaseManager.cls기록종류.추가))
        Next
        ' Two demo pieces out at the opening (자료종류 1), the stock that the program's own recount counts.
        Dim 기초 As New cls매입매출장("") With {.상품코드 = "P100", .창고번호 = 1, .수량 = 2}
        Assert.True(기초.write기초재고(cls전표종류.데모위탁))
        Assert.True(New cls매입매출장("").update현재고(True))
    End Sub

#Region "helpers"
    Private Shared Function ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function sheet(ByVal f As Form, ByVal name As String) As FarPoint.Win.Spread.SheetView
        Return ctl(Of FarPoint.Win.Spread.FpSpread)(f, name).ActiveSheet
    End Function

    ''' <summary>The row whose cell in column col reads text, or -1.</summary>
    Private Shared Function 행(ByVal s As FarPoint.Win.Spread.SheetView, ByVal col As Integer, ByVal text As String) As Integer
        For row As Integer = 0 To s.RowCount - 1
            If s.Cells(row, col).Text = text Then Return row
        Next
        Return -1
    End Function

    ''' <summary>Clicks the tool of the given key on the screen's toolbar, as the user does.</summary>
    Private Shared Sub 툴클릭(ByVal f As Form, ByVal key As String)
        For Each strip As ToolStrip In 찾기(Of ToolStrip)(f)
            For Each item As ToolStripItem In strip.Items
                If item.Name = key Then item.PerformClick() : Exit Sub
            Next
        Next
        Assert.True(False, key & " is not on the toolbar")
    End Sub

    Private Shared Function 찾기(Of T As Control)(ByVal parent As Control) As List(Of T)
        Dim list As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then list.Add(CType(c, T))
            list.AddRange(찾기(Of T)(c))
        Next
        Return list
    End Function

    Private Shared Function 열린화면(Of T As Form)() As T
        Application.DoEvents()
        For Each f As Form In Application.OpenForms
            If TypeOf f Is T Then Return CType(f, T)
        Next
        Return Nothing
    End Function

    ''' <summary>Opens the screen of a menu key the way the main menu does.</summary>
    Private Shared Function 메뉴(Of T As Form)(ByVal strKey As String, ByVal field As String) As T
        Dim main As New frmMain
        main.launch화면(strKey)
        Dim f As T = CType(GetType(Dialog).GetField(field).GetValue(Nothing), T)
        Assert.True(f.Visible)
        Application.DoEvents()
        Return f
    End Function
#End Region

    <Fact>
    Public Sub DialogForm4200_SumsThePeriodsMovesOfEachProduct()
        Dim f = 메뉴(Of DialogForm4200)("4200", "Dialog4200")
        ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btn검색").PerformClick()
        Dim s = sheet(f, "spread집계표")
        Dim r As Integer = 행(s, 27, "P100")
        Assert.True(r >= 0)
        Assert.Equal("20", s.Cells(r, 8).Text)
        Assert.Equal("5", s.Cells(r, 10).Text)
        Assert.Equal("15", s.Cells(r, 18).Text)
        Assert.Equal("12", s.Cells(r, 22).Text)

        ' Its tool opens 4210 on the row's product: carried-over line, the three slips, month and total lines.
        s.ActiveRowIndex = r
        툴클릭(f, "상품별입출고내역")
        Dim d As DialogForm4210 = 열린화면(Of DialogForm4210)()
        ctl(Of Infragistics.Win.Misc.UltraButton)(d, "btn검색").PerformClick()
        Dim lines = sheet(d, "spread입출고현황")
        Assert.Equal("연필", ctl(Of TextBox)(d, "ed상품명").Text)
        Assert.Equal("누계", lines.Cells(lines.RowCount - 1, 2).Text)
        Assert.Equal("15", lines.Cells(lines.RowCount - 1, 19).Text)
        d.Close()
        f.Close()
    End Sub

    <Fact>
    Public Sub DialogForm4230_SpreadsTheSalesOverTheMonths()
        Dim f = 메뉴(Of DialogForm4230)("4230", "Dialog4230")
        ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btn검색").PerformClick()
        Dim s = sheet(f, "spread집계표")
        Dim r As Integer = 행(s, 33, "P100")
        Assert.Equal("5", s.Cells(r, 6).Text)
        Assert.Equal("5", s.Cells(r, 6 + 2 * Today.Month).Text)
        Assert.Equal("2,500", s.Cells(r, 7 + 2 * Today.Month).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub DialogForm4330_ListsTheDemoGoodsSentOutFromMenu4310()
        ' The ledger opens on the first row with the carry-over from the year's start. A working
        ' date in the next year keeps that carry-over empty: this machine's ODBC cuts the column
        ' name 재고이동수량합계 that get이월재고 reads whenever a row is carried over.
        g_작업환경.set작업일자(Today.AddYears(1))
        Dim f = 메뉴(Of DialogForm4330)("4310", "Dialog4330")
        Assert.StartsWith("4310-", f.SCR_ID)
        Dim s = sheet(f, "spread재고장")
        Dim r As Integer = 행(s, 11, "P100")
        Assert.Equal("2", s.Cells(r, 8).Text)
        Assert.Equal("이월", sheet(f, "spread상품별재고장").Cells(0, 2).Text)
        f.Close()
    End Sub
End Class
