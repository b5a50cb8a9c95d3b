Imports System.Reflection

''' <summary>
''' The data: a sale of 10,000 + VAT 1,000 to 가나상사 and a purchase of 8,000 + VAT 800 from it,
''' both on credit, written through the program's own classes as a voucher's lines are.
''' </summary>
Public Class ClientLedgerDatabaseFixture
    Inherits StartDatabaseFixture

    Public Sub New()
        ReportScreensDatabaseFixture.거래처와상품()
        ReportScreensDatabaseFixture.전표(cls전표종류.매출, "C001", 10, 1000)
        ReportScreensDatabaseFixture.전표(cls전표종류.매입, "C001", 10, 800)
    End Sub
End Class

''' <summary>
''' 5310 거래처원장 picks its client by Enter and lists the vouchers with the running balance;
''' 5600 with 세액 미포함 sums the amounts without VAT. Each screen is opened as the main menu opens it.
''' </summary>
Public Class ClientLedgerSalesByClientTests
    Inherits LoggedInScreenTests
    Implements IClassFixture(Of ClientLedgerDatabaseFixture)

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

''' <summary>
''' A sale of 10,000 + VAT 1,000 and an after-service pre-shipment of 1,000 + VAT 100 to 가나상사,
''' and a receipt of 5,000 dated tomorrow.
''' </summary>
Public Class ClientLedgerAfterServiceDatabaseFixture
    Inherits StartDatabaseFixture

    Public Sub New()
        ReportScreensDatabaseFixture.거래처와상품()
        ReportScreensDatabaseFixture.전표(cls전표종류.매출, "C001", 10, 1000)
        Dim 선출고 As New cls전표("") With {.거래일자 = Today, .전표종류 = cls전표종류.AS선출고, .전표종류명 = cls전표종류명.매출, .전표보조종류 = "1",
            .거래처코드 = "C001", .계정코드 = cls계정코드.상품매출, .공급가액 = 1000, .부가세 = 100, .합계금액 = 1100,
            .외상금액 = 1100, .고객담당자 = "홍길동", .창고번호 = 1, .폐기여부 = "N"}
        Assert.True(선출고.write전표레코드("", 선출고, DatabaseManager.cls기록종류.추가))
        Dim 분개 As New cls자동분개
        Assert.True(분개.전표관련자료기록("", 선출고))
        Assert.True(분개.거래처관련자료기록("", 선출고))
        Dim 입금 As New cls거래처원장("") With {.거래일자 = Today.AddDays(1), .전표번호 = 99, .전표종류 = cls전표종류.입금,
                                               .거래처코드 = "C001", .외상매출대변 = 5000, .계정코드 = ""}
        Assert.True(입금.write거래처원장레코드("", 입금, DatabaseManager.cls기록종류.추가))
    End Sub
End Class

Public Class ClientLedgerAfterServiceTests
    Inherits LoggedInScreenTests
    Implements IClassFixture(Of ClientLedgerAfterServiceDatabaseFixture)

    <Fact>
    Public Sub ClientLedger5310_CountsTheAfterServicePreShipmentOnceInTheSalesTotal()
        권한("5120")
        Dim f As Form = 메뉴("5310")
        Dim box As TextBox = CType(f.Controls.Find("ed거래처명", True)(0), TextBox)
        box.Text = "가나"
        m_대화상자.Clear()
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(box, New Object() {New KeyEventArgs(Keys.Enter)})
        대기()
        Assert.Empty(m_대화상자)
        Dim s = CType(f.Controls.Find("spread거래처원장", True)(0), FarPoint.Win.Spread.FpSpread).ActiveSheet
        Dim 총계 As String = ""
        For r As Integer = 0 To s.RowCount - 1
            If s.Cells(r, 5).Text = "(매출 총계)" Then 총계 = s.Cells(r, 11).Text
        Next
        ' The pre-shipment is already part of the sales total (11,000 + 1,100).
        Assert.Equal("12,100", 총계)
        f.Close()
    End Sub

    <Fact>
    Public Sub ExpectedCollectionLeavesOutReceiptsAfterTheReferenceDate()
        Dim 원장 As New cls거래처원장("")
        Dim 수금예정액 As New cls수금예정액()
        Assert.True(원장.get수금예정액("C001", Today, 30, 수금예정액))
        Assert.Equal(0.0, 수금예정액.입금액)
    End Sub
End Class
