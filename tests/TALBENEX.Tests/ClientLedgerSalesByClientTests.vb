Imports System.Reflection

''' <summary>
''' Issue 19's data: a sale of 10,000 + VAT 1,000 to 가나상사 and a purchase of 8,000 + VAT 800 from it,
''' both on credit, written through the program's own classes as a voucher's lines are.
''' </summary>
Public Class ClientLedgerDatabaseFixture
    Inherits StartDatabaseFixture

    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
        Assert.True(New frmLogin().login("tester", "pw"))
        g_작업환경.set작업일자(Today)
        For Each 코드 As String() In New String()() {New String() {"C001", "가나상사"}, New String() {"C002", "다라상사"}}
            Dim 거래처 As New cls거래처마스터("") With {.거래처코드 = 코드(0), .거래처명 = 코드(1), .상호 = 코드(1), .거래처구분 = "3"}
            Assert.True(거래처.write거래처마스터레코드(거래처, DatabaseManager.cls기록종류.추가))
        Next
        Dim 상품 As New cls상품마스터("") With {.상품코드 = "P001", .상품명 = "볼펜", .창고번호 = 1}
        Assert.True(상품.write상품마스터레코드(상품, DatabaseManager.cls기록종류.추가, False, False, False, False))

        Dim 분개 As New cls자동분개
        For Each 거래 As Object() In New Object()() {New Object() {cls전표종류.매출, cls전표종류명.매출, cls계정코드.상품매출, 10, 1000.0},
                                                    New Object() {cls전표종류.매입, cls전표종류명.매입, cls계정코드.상품, 10, 800.0}}
            Dim 공급가 As Double = CInt(거래(3)) * CDbl(거래(4))
            Dim 전표 As New cls전표("") With {.거래일자 = Today, .전표종류 = CStr(거래(0)), .전표종류명 = CStr(거래(1)), .전표보조종류 = "1",
                .거래처코드 = "C001", .계정코드 = CStr(거래(2)), .공급가액 = 공급가, .부가세 = 공급가 / 10, .합계금액 = 공급가 * 1.1,
                .외상금액 = 공급가 * 1.1, .창고번호 = 1, .폐기여부 = "N"}
            Assert.True(전표.write전표레코드("", 전표, DatabaseManager.cls기록종류.추가))
            Assert.True(분개.상품관련자료기록_개별처리("", True, 전표, "P001", CInt(거래(3)), CDbl(거래(4)), 공급가, 공급가 / 10, 공급가 * 1.1, ""))
            Assert.True(분개.전표관련자료기록("", 전표))
            Assert.True(분개.거래처관련자료기록("", 전표))
        Next
    End Sub
End Class

''' <summary>
''' Issue 19: 5310 거래처원장 picks its client by Enter and lists the vouchers with the running balance;
''' 5600 with 세액 미포함 sums the amounts without VAT. Each screen is opened as the main menu opens it.
''' </summary>
Public Class ClientLedgerSalesByClientTests
    Inherits LoggedInScreenTests
    Implements IClassFixture(Of ClientLedgerDatabaseFixture)

    Private Shared Sub 권한(ByVal key As String)
        Dim 사용권한 As New cls사용권한("") With {.화면번호 = key, .사용자아이디 = "tester", .사용권한모든권한 = "Y",
            .사용권한추가 = "Y", .사용권한수정 = "Y", .사용권한폐기 = "Y", .사용권한조회 = "Y", .사용권한인쇄 = "Y", .사용거부 = "N"}
        사용권한.write레코드(DatabaseManager.cls작업종류.추가)
    End Sub

    Private Function 메뉴(ByVal key As String) As Form
        권한(key)
        Dim main As New frmMain
        main.launch화면(key)
        대기()
        Dim f As Form = CType(GetType(Dialog).GetField("Dialog" & key).GetValue(Nothing), Form)
        Assert.True(f.Visible, key & ": " & String.Join(" | ", m_대화상자.ToArray()))
        Return f
    End Function

    Private Shared Function ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    <Fact>
    Public Sub ClientLedger5310_EnterPicksTheClientAndListsTheRunningBalance()
        권한("5120")
        Dim f As Form = 메뉴("5310")
        Dim box As TextBox = ctl(Of TextBox)(f, "ed거래처명")
        box.Text = "가나"
        m_대화상자.Clear()
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(box, New Object() {New KeyEventArgs(Keys.Enter)})
        대기()
        Assert.Empty(m_대화상자)
        Assert.Equal("가나상사=C001", box.Text)
        ' Voucher rows carry row kind 2 in column 27; column 23 is the running 외상잔액 (receivable - payable).
        Dim s = ctl(Of FarPoint.Win.Spread.FpSpread)(f, "spread거래처원장").ActiveSheet
        Dim 잔액 As New List(Of String)
        For r As Integer = 0 To s.RowCount - 1
            If s.Cells(r, 27).Text = "2" Then 잔액.Add(s.Cells(r, 23).Text)
        Next
        Assert.Equal(New String() {"11,000", "2,200"}, 잔액.ToArray())
        f.Close()
    End Sub

    <Fact>
    Public Sub PurchasesSalesByClient5600_WithoutTaxSumsTheSupplyAmounts()
        Dim f As Form = 메뉴("5600")
        ctl(Of CheckBox)(f, "chk세액미포함금액계산").Checked = True
        m_대화상자.Clear()
        ctl(Of Button)(f, "btn검색").PerformClick()
        대기()
        Assert.Empty(m_대화상자)
        Dim s = ctl(Of FarPoint.Win.Spread.FpSpread)(f, "spread매입매출집계표").ActiveSheet
        Assert.Equal(1, s.RowCount)
        Assert.Equal("가나상사", s.Cells(0, 1).Text)
        Assert.Equal("10,000", s.Cells(0, 3).Text)
        Assert.Equal("8,000", s.Cells(0, 7).Text)
        f.Close()
    End Sub
End Class
