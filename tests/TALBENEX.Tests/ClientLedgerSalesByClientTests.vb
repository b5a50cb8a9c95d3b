Imports System.Reflection

''' <summary>
''' Issue 19's data: a sale of 10,000 + VAT 1,000 to 가나상사 and a purchase of 8,000 + VAT 800 from it,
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
''' Issue 19: 5310 거래처원장 picks its client by Enter and lists the vouchers with the running balance;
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
