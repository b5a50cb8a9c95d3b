''' <summary>
''' 2100 거래 입력 및 조회: the voucher the user picks in the list shows in the voucher panel
''' and its item list, over the report fixture's purchase (voucher 1) and sale (voucher 2).
''' </summary>
Public Class VoucherListRowTests
    Inherits LoggedInScreenTests
    Implements IClassFixture(Of ReportScreensDatabaseFixture)

    <Fact>
    Public Sub TheChosenRowShowsItsVoucher()
        Dim f As Form = 메뉴("2100")
        Try
            Dim 칸 = Function(name As String) f.Controls.Find(name, True)(0)
            Assert.Equal("2", 칸("ed전표번호").Text)
            ' The user clicks the first row of the list: the purchase of 10 pens.
            Dim grid As DataGridView = 칸("spread전표리스트").Controls.OfType(Of DataGridView)().First()
            grid.CurrentCell = grid(11, 0)
            Assert.Equal("1", 칸("ed전표번호").Text)
            Assert.Equal("8,000", 칸("ed공급가액").Text)
            Assert.Equal("10", CType(칸("spread상품리스트"), FarPoint.Win.Spread.FpSpread).Sheets(0).Cells(0, 8).Text)
            Assert.Empty(m_대화상자)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TheTotalMismatchSearchSkipsVouchersWhoseLinesAddUp()
        Dim f As Form = 메뉴("2100")
        Dim b분리 As Boolean = g_작업환경.DB분리여부_거래처마스터
        Try
            ' The usual setting: the customer master in the company database. The purchase (voucher 1)
            ' totals 8,800 in the voucher and in its ledger lines alike.
            g_작업환경.DB분리여부_거래처마스터 = False
            호출(f, "process합계금액불일치검색")
            Assert.Equal(0, CType(f.Controls.Find("spread전표리스트", True)(0), FarPoint.Win.Spread.FpSpread).ActiveSheet.RowCount)
            Assert.Empty(m_대화상자)
        Finally
            g_작업환경.DB분리여부_거래처마스터 = b분리
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TheVoucherLinesLoadWithTheProductMasterInTheCompanyDatabase()
        Dim spread As New FarPoint.Win.Spread.FpSpread
        spread.Sheets.Add(New FarPoint.Win.Spread.SheetView With {.ColumnCount = 18})
        Dim fields As String() = {"ID", "상품분류명", "상품제조사", "상품모델명", "상품명", "상품규격", "상품단위", "창고명", "수량", "단가", "공급가",
                                  "부가세", "합계금액", "손익금액", "비고", "상품코드", "이전단가", ""}
        Dim d매출원가 As Double
        Dim b분리 As Boolean = g_작업환경.DB분리여부_상품마스터
        g_작업환경.DB분리여부_상품마스터 = False
        Try
            ' The purchase of 10 pens, voucher 1.
            Assert.True(cls매입매출장.loadSpread매입매출장(spread, 0, fields, 18, Today, 1, cls전표종류.매입, d매출원가, 10))
        Finally
            g_작업환경.DB분리여부_상품마스터 = b분리
        End Try
        Assert.Equal("볼펜|10", spread.Sheets(0).Cells(0, 4).Text & "|" & spread.Sheets(0).Cells(0, 8).Text)
        Assert.Empty(m_대화상자)
    End Sub
End Class
