Imports System.Reflection
Imports FarPoint.Win.Spread
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The members that stood nowhere in the program and
''' were written from their callers. The forms' own steps are private, so they are called the way
''' their keys and menus call them, through reflection.
''' </summary>
Friend Module 화면접근
    ''' <summary>
    ''' Covers instance members of any visibility. There is no Static flag, so shared members are
    ''' not found, and private members declared only on a base class are not returned either.
    ''' </summary>
    Private Const 모든 As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' Takes the first method whose name and parameter count match, without comparing parameter
    ''' types, so the arguments must already fit that method. A count that no method has throws
    ''' MissingMethodException. Exceptions from the invoked method arrive wrapped in
    ''' TargetInvocationException, and omitting the ParamArray passes zero arguments.
    ''' </summary>
    Public Function 호출(ByVal obj As Object, ByVal name As String, ParamArray ByVal args() As Object) As Object
        For Each m As MethodInfo In obj.GetType().GetMethods(모든)
            If m.Name = name AndAlso m.GetParameters().Length = args.Length Then Return m.Invoke(obj, args)
        Next
        Throw New MissingMethodException(obj.GetType().Name, name)
    End Function

    ''' <summary>
    ''' Reads a field of the object's runtime type. A name that the type does not declare makes
    ''' GetField return Nothing, and the call fails there.
    ''' </summary>
    Public Function 필드(ByVal obj As Object, ByVal name As String) As Object
        Return obj.GetType().GetField(name, 모든).GetValue(obj)
    End Function

    ''' <summary>
    ''' Writes the field in place, so the form sees the value on its next own step, as the print
    ''' test does with current_row and page_no.
    ''' </summary>
    Public Sub 필드설정(ByVal obj As Object, ByVal name As String, ByVal value As Object)
        obj.GetType().GetField(name, 모든).SetValue(obj, value)
    End Sub

    ''' <summary>A control or toolbars manager: a Friend WithEvents property of the screen.</summary>
    Public Function 컨트롤(Of T)(ByVal obj As Object, ByVal name As String) As T
        ' A WithEvents member compiles to a property over a backing field whose name has an
        ' underscore prefix, so it is read through the property. T must match the control's type,
        ' or CType throws.
        Return CType(obj.GetType().GetProperty(name, 모든).GetValue(obj), T)
    End Function

    Public Function 시트(ByVal frm As Form, ByVal name As String) As SheetView
        ' The ActiveSheet is the grid the form's own steps read, so rows written through it are
        ' what those steps see.
        Return 컨트롤(Of FpSpread)(frm, name).ActiveSheet
    End Function

    ''' <summary>The program formats dates in the Korean short form (yyyy-MM-dd), as the database takes them.</summary>
    Public Sub 한국어()
        ' Culture is set per thread, so each test class calls this in its constructor before it
        ' touches dates; short dates then come out as yyyy-MM-dd.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
    End Sub

    ''' <summary>
    ''' Runs a scalar query on the program's own ODBC connection. Convert.ToString turns both a
    ''' missing row and NULL into an empty string, and numbers into their text, so COUNT(*) compares
    ''' as "1".
    ''' </summary>
    Public Function 값(ByVal sql As String) As String
        Dim cmd As Odbc.OdbcCommand = Nothing, rd As Odbc.OdbcDataReader = Nothing
        DatabaseManager.setodbcCmd(cmd, rd)
        cmd.CommandText = sql
        Return Convert.ToString(cmd.ExecuteScalar())
    End Function
End Module

''' <summary>
''' cls전표계산서: the tax invoice of a voucher item sheet (1102, 2120, 2140 share its columns).
''' </summary>
Public Class VoucherTaxInvoiceTests
    Implements IClassFixture(Of StartDatabaseFixture)

    ''' <summary>
    ''' Sets the global work settings that the invoice steps read: 10 % VAT, no decimals in internal
    ''' sums, unit prices without VAT and a default item name. It also creates the invoice register
    ''' and item tables. The settings are global, so a test that changes one puts it back.
    ''' </summary>
    Public Sub New(ByVal fixture As StartDatabaseFixture)
        한국어()
        g_작업환경.d부가세율 = 10
        g_작업환경.n소수점자릿수_내부계산 = 0
        g_작업환경.b부가세포함단가 = False
        g_작업환경.세금계산서_기본품목명 = "상품대금"
        cls계산서발행대장.create계산서발행대장("")
        cls계산서품목리스트.create계산서품목리스트("")
    End Sub

    ''' <summary>Item rows: 품명, 규격, 수량, 단가, 공급가액, 세액 in the sheet's own columns.</summary>
    Private Shared Function 품목시트(ByVal ParamArray 행 As Object()()) As SheetView
        Dim s As New SheetView
        ' The cls전표계산서 column constants written below must all be smaller than the 22 columns set
        ' here.
        s.ColumnCount = 22
        s.RowCount = 행.Length
        For r As Integer = 0 To 행.Length - 1
            s.Cells(r, cls전표계산서.COL_품명).Text = CStr(행(r)(0))
            s.Cells(r, cls전표계산서.COL_규격).Text = CStr(행(r)(1))
            ' Quantities and amounts go in through SetValue, so the cells hold numbers rather than
            ' text.
            s.SetValue(r, cls전표계산서.COL_수량, 행(r)(2))
            s.SetValue(r, cls전표계산서.COL_단가, 행(r)(3))
            s.SetValue(r, cls전표계산서.COL_공급가액, 행(r)(4))
            s.SetValue(r, cls전표계산서.COL_세액, 행(r)(5))
        Next
        Return s
    End Function

    ''' <summary>
    ''' Sizes every output array to the four invoice slots (indices 0 to 3) and returns how many
    ''' slots get명세 filled. The spec column is read into a local array and then dropped.
    ''' </summary>
    Private Shared Function 명세(ByVal s As SheetView, ByRef 품명() As String, ByRef 단가() As Double, ByRef 공급가액() As Double, ByRef 세액() As Double, ByRef 수량() As Double) As Integer
        Dim 규격(3) As String
        ReDim 품명(3) : ReDim 단가(3) : ReDim 공급가액(3) : ReDim 세액(3) : ReDim 수량(3)
        Return cls전표계산서.get명세(s, 품명, 규격, 수량, 단가, 공급가액, 세액)
    End Function

    <Fact>
    Public Sub FourRowsOrFewerTakeOneSlotEachAndVatIncludedPricesDropTheTax()
        Dim 품명() As String = Nothing, 단가() As Double = Nothing, 공급가액() As Double = Nothing, 세액() As Double = Nothing, 수량() As Double = Nothing
        Dim s As SheetView = 품목시트(New Object() {"볼펜", "0.5", 2, 11000, 20000, 2000},
                                      New Object() {"면세품", "", 1, 5000, 5000, 0})

        ' Two rows fill two slots, and the unused slots come back with empty names.
        Assert.Equal(2, 명세(s, 품명, 단가, 공급가액, 세액, 수량))
        Assert.Equal({"볼펜", "면세품", "", ""}, 품명)
        ' With VAT-exclusive prices, the unit price is taken as it stands.
        Assert.Equal(11000.0, 단가(0))

        ' With VAT-included unit prices a taxed row shows the price without tax; a tax-free row keeps it.
        g_작업환경.b부가세포함단가 = True
        Try
            명세(s, 품명, 단가, 공급가액, 세액, 수량)
            ' 11000 including 10 % VAT gives 11000 / 1.1 = 10000, while the row whose tax is 0
            ' stays at 5000.
            Assert.Equal(10000.0, 단가(0))
            Assert.Equal(5000.0, 단가(1))
        Finally
            ' The setting is global, so it is put back even when an assertion fails.
            g_작업환경.b부가세포함단가 = False
        End Try
    End Sub

    <Fact>
    Public Sub MoreThanFourRowsSumTheRestIntoTheLastSlot()
        Dim 품명() As String = Nothing, 단가() As Double = Nothing, 공급가액() As Double = Nothing, 세액() As Double = Nothing, 수량() As Double = Nothing
        Dim s As SheetView = 품목시트(New Object() {"가", "", 1, 100, 100, 10}, New Object() {"나", "", 1, 200, 200, 20},
                                      New Object() {"다", "", 1, 300, 300, 30}, New Object() {"라", "", 1, 400, 400, 40},
                                      New Object() {"마", "", 1, 500, 500, 50}, New Object() {"바", "", 1, 605, 605, 61})

        ' Six rows still give four slots: the first three stand alone and the fourth takes 라, 마
        ' and 바 together.
        Assert.Equal(4, 명세(s, 품명, 단가, 공급가액, 세액, 수량))
        Assert.Equal({"가", "나", "다", "라 외 2개 품목"}, 품명)
        Assert.Equal(1.0, 수량(3))
        ' 400 + 500 + 605 = 1505, and with a quantity of 1 the unit price equals that sum.
        Assert.Equal(1505.0, 공급가액(3))
        Assert.Equal(1505.0, 단가(3))
        Assert.Equal(151.0, 세액(3))   ' 1505 × 10 %, rounded
    End Sub

    <Fact>
    Public Sub SalesInvoiceHasTheVoucherTotalInSlotZeroAndAsksForPaymentWhenCreditIsLeft()
        Dim 전표 As New cls전표("") With {.거래일자 = #3/15/2024#, .전표번호 = 7, .거래처코드 = "C01", .공급가액 = 30000,
                                         .부가세 = 3000, .합계금액 = 33000, .현금금액 = 13000, .외상금액 = 20000}
        Dim 거래처 As New cls거래처마스터("") With {.사업자번호 = "123-45-67890", .상호 = "가나상사", .대표자명 = "홍길동"}
        Dim s As SheetView = 품목시트(New Object() {"볼펜", "", 3, 10000, 30000, 3000})

        ' Builds the sales invoice from the voucher's totals, the customer's details and the item
        ' sheet.
        Dim 계산서 As cls세금계산서 = cls전표계산서.make매출계산서(전표, 거래처, s)

        ' The item's name goes to the remark slot, while the item-name slot takes the default 상품대금
        ' set in the constructor.
        Assert.Equal("볼펜", 계산서.적요_계산서용(0))
        Assert.Equal("상품대금", 계산서.상품명(0))
        ' Slot 0 carries the voucher's supply amount and tax, 30000 and 3000.
        Assert.Equal(30000.0, 계산서.공급가액(0))
        Assert.Equal(3000.0, 계산서.세액(0))
        ' Each slot's 월일 is the month and day of the transaction date; the invoice's 연월일 adds a
        ' two-digit year in front.
        Assert.Equal("0315", 계산서.월일(0))
        Assert.Equal("240315", 계산서.연월일)
        Assert.Equal("가나상사", 계산서.상호)
        Assert.True(계산서.b세액포함)
        ' The 20000 still on credit makes the invoice ask for payment (청구) instead of marking it
        ' received (영수).
        Assert.True(계산서.b청구)
        Assert.False(계산서.b영수)
    End Sub

    <Fact>
    Public Sub PurchaseInvoiceIsRecordedOncePerVoucherWithItsFourLines()
        g_작업환경.작업자아이디 = "tester"
        Dim 전표 As New cls전표("") With {.거래일자 = #3/14/2024#, .전표번호 = 21, .거래처코드 = "V01", .공급가액 = 500,
                                         .부가세 = 50, .합계금액 = 550, .현금금액 = 550}
        Dim 거래처 As New cls거래처마스터("") With {.사업자번호 = "222-33-44444", .상호 = "매입처"}
        Dim s As SheetView = 품목시트(New Object() {"부품", "A", 5, 100, 500, 50})
        ' A purchase invoice with one item dates only its first slot, so the other three slots
        ' have no 월일.
        Dim 계산서 As cls세금계산서 = cls전표계산서.make매입계산서("", 전표, 거래처, s)
        Assert.Equal({"0314", "", "", ""}, 계산서.월일)

        ' Saving the voucher again records the invoice again; the earlier record goes.
        Assert.True(cls전표계산서.write매입계산서발행대장("", 계산서))
        ' Writing the same invoice twice must leave a single register row for voucher 21, so each
        ' write replaces the voucher's earlier record.
        Assert.True(cls전표계산서.write매입계산서발행대장("", 계산서))

        Assert.Equal("1", 값("SELECT COUNT(*) FROM " & cls계산서발행대장.TBLNAME_계산서발행대장 & " WHERE 전표번호=21"))
        Dim 대장 As New cls계산서발행대장("")
        Assert.True(대장.read레코드("", #3/14/2024#, 21))
        Assert.Equal(cls계산서종류.매입세금계산서, 대장.계산서종류)
        Assert.Equal("1", 대장.자료종류)
        Assert.Equal("2", 대장.거래구분)
        Assert.Equal(#3/14/2024#, 대장.등록일자)
        Assert.Equal("매입처", 대장.상호)
        Assert.Equal("Y", 대장.영수여부)
        ' All four slots are stored as item rows under the register number and date, the three
        ' empty ones included.
        Assert.Equal("4", 값("SELECT COUNT(*) FROM " & cls계산서품목리스트.TBLNAME_계산서품목리스트 & " WHERE 등록번호=" & 대장.등록번호 & " AND 등록일자='2024-03-14'"))
        ' The row of the dated slot holds the item's name.
        Assert.Equal("부품", 값("SELECT 품목명 FROM " & cls계산서품목리스트.TBLNAME_계산서품목리스트 & " WHERE 등록번호=" & 대장.등록번호 & " AND 등록일자='2024-03-14' AND 월일='0314'"))
    End Sub
End Class

''' <summary>
''' 4100-상품재고장 and 4120-상품재고비교: the row read, the column display and the print start.
''' </summary>
Public Class StockLedgerScreenTests
    Implements IClassFixture(Of StartDatabaseFixture)

    Public Sub New(ByVal fixture As StartDatabaseFixture)
        한국어()
    End Sub

    ''' <summary>
    ''' Row 0 is a product row: name in column 4, code in column 5, warehouse as name=number in
    ''' column 13, stock with a thousands separator at col현재고, and after-sales stock five columns
    ''' further right. Row 1 is a subtotal.
    ''' </summary>
    Private Shared Sub 행채우기(ByVal s As SheetView, ByVal col현재고 As Integer)
        s.RowCount = 2
        s.Cells(0, 4).Text = "볼펜" : s.Cells(0, 5).Text = "P-001" : s.Cells(0, 13).Text = "본사창고=2"
        s.Cells(0, col현재고).Text = "1,234" : s.Cells(0, col현재고 + 5).Text = "3"
        ' A category subtotal has no product code.
        s.Cells(1, 4).Text = "소계" : s.Cells(1, col현재고).Text = "1,234"
    End Sub

    <Fact>
    Public Sub LedgerRowReadSkipsSubtotalsAndRowsOutOfRange()
        Using frm As New ProductStockLedgerForm
            행채우기(시트(frm, "spread상품재고장"), 14)

            ' Row 0 parses into m_cls상품현재고: warehouse number 2 from after the =, 1,234 as 1234,
            ' and after-sales stock 3.
            Assert.True(CBool(호출(frm, "getValueSpreadRow상품재고장", 0)))
            Dim 재고 As cls상품현재고 = CType(필드(frm, "m_cls상품현재고"), cls상품현재고)
            Assert.Equal("P-001", 재고.상품코드)
            Assert.Equal(2, 재고.창고번호)
            Assert.Equal(1234.0, 재고.상품현재고)
            Assert.Equal(3.0, 재고.상품AS현재고)

            ' The subtotal row has no product code, so it is refused and leaves the code empty.
            ' Row 2 lies past RowCount and is refused as well.
            Assert.False(CBool(호출(frm, "getValueSpreadRow상품재고장", 1)))
            Assert.Equal("", 재고.상품코드)
            Assert.False(CBool(호출(frm, "getValueSpreadRow상품재고장", 2)))
        End Using
    End Sub

    <Fact>
    Public Sub ComparisonReadsTheStockOneColumnFurtherRight()
        Using frm As New StockComparisonForm
            행채우기(시트(frm, "spread상품재고장"), 15)
            Assert.True(CBool(호출(frm, "getValueSpreadRow상품재고장", 0)))
            Dim 재고 As cls상품현재고 = CType(필드(frm, "m_cls상품현재고"), cls상품현재고)
            Assert.Equal(1234.0, 재고.상품현재고)
            Assert.Equal(3.0, 재고.상품AS현재고)
        End Using
    End Sub

    <Fact>
    Public Sub BulkAdjustmentShowsAndUnlocksTheCountedStockColumn()
        Using frm As New ProductStockLedgerForm
            Dim s As SheetView = 시트(frm, "spread상품재고장")
            ' The visibility of this toolbar tool is the switch the column layout follows.
            Dim 일괄조정 As ToolBase = 컨트롤(Of UltraToolbarsManager)(frm, "ToolbarsManager").Tools("재고일괄조정")

            일괄조정.SharedProps.Visible = False
            호출(frm, "setSpreadColumnVisible")
            ' With the tool hidden, counted-stock columns 15 and 17 stay hidden, and column 15
            ' stays locked against editing.
            Assert.False(s.Columns(15).Visible)
            Assert.False(s.Columns(17).Visible)
            Assert.True(s.Columns(15).Locked)

            일괄조정.SharedProps.Visible = True
            컨트롤(Of CheckBox)(frm, "chk단종포함").Checked = False
            호출(frm, "setSpreadColumnVisible")
            ' With the tool shown, both columns appear and column 15 becomes editable. With 단종포함
            ' unchecked, column 22 stays hidden.
            Assert.True(s.Columns(15).Visible)
            Assert.True(s.Columns(17).Visible)
            Assert.False(s.Columns(15).Locked)
            Assert.False(s.Columns(22).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub EveryPrintJobStartsAtTheFirstRowOfPageOne()
        ' BeginPrint builds font자료 from these settings, so they are set before the form is
        ' created.
        g_작업환경.일반보고서_자료글꼴_이름 = "굴림"
        g_작업환경.일반보고서_자료글꼴_크기 = 3
        Using frm As New ProductStockLedgerForm
            필드설정(frm, "current_row", 40)
            필드설정(frm, "page_no", 3)
            필드설정(frm, "m_str이전분류코드", "01")
            ' The field holds the array itself, so this change is what the form sees.
            CType(필드(frm, "str행자료"), String())(2) = "넘긴 글"

            호출(frm, "pd1_BeginPrint", Nothing, New System.Drawing.Printing.PrintEventArgs())

            ' Every leftover from an earlier job is reset: row 0, page 1, no previous category and
            ' empty row text, and a data font is created.
            Assert.Equal(0, CInt(필드(frm, "current_row")))
            Assert.Equal(1, CInt(필드(frm, "page_no")))
            Assert.Equal("", CStr(필드(frm, "m_str이전분류코드")))
            Assert.Equal("", CType(필드(frm, "str행자료"), String())(2))
            Assert.NotNull(필드(frm, "font자료"))
        End Using
    End Sub
End Class

''' <summary>
''' cls인쇄.printSpreadPage: a list is printed page by page until every row is on paper.
''' </summary>
Public Class SpreadPrintTests
    Implements IClassFixture(Of StartDatabaseFixture)

    Public Sub New(ByVal fixture As StartDatabaseFixture)
        한국어()
        g_작업환경.일반보고서_자료글꼴_이름 = "굴림"
        g_작업환경.일반보고서_자료글꼴_크기 = 3
    End Sub

    <Fact>
    Public Sub RowsRunOverPagesAndEveryRowIsPrintedOnce()
        ' 150 rows with column 1 hidden; the final assertion checks that they take more than one
        ' page.
        Dim spread As New FpSpread
        spread.Sheets.Add(New SheetView)
        With spread.ActiveSheet
            .ColumnCount = 3
            .RowCount = 150
            .Columns(1).Visible = False
            For r As Integer = 0 To .RowCount - 1
                .Cells(r, 0).Text = "행" & r
            Next
        End With

        ' row goes to printSpreadPage by reference, and the call moves it past the rows it
        ' printed; the Boolean result says whether pages remain.
        Dim row As Integer = 0
        Dim pages As Integer = 0
        Dim more As Boolean = True
        Using bmp As New Drawing.Bitmap(850, 1100), g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
            Do While more
                pages += 1
                Dim before As Integer = row
                ' Each page has a 750 by 1000 printable area inside an 850 by 1100 sheet, drawn on
                ' a bitmap instead of a printer.
                Dim e As New System.Drawing.Printing.PrintPageEventArgs(g, New Drawing.Rectangle(50, 50, 750, 1000), New Drawing.Rectangle(0, 0, 850, 1100), New System.Drawing.Printing.PageSettings())
                more = cls인쇄.printSpreadPage(e, spread, "목록", row, pages)
                ' Every page must print at least one row, and the 50-page bound stops the loop, so
                ' a stuck row count fails instead of hanging.
                Assert.True(row > before)
                Assert.True(pages < 50)
            Loop
        End Using

        ' All 150 rows are printed once each, so the row counter ends at RowCount.
        Assert.Equal(150, row)
        Assert.True(pages > 1)
    End Sub

    ''' <summary>A page range from page 2 prints page 2's rows on its first sheet, as an all-pages job does.</summary>
    <Theory>
    <InlineData(GetType(ProductAsSummaryForm), "spread기간별입출고집계표")>
    <InlineData(GetType(ProductAsSummaryForm2), "spread기간별입출고집계표")>
    <InlineData(GetType(BankBalanceForm), "spread은행계좌")>
    <InlineData(GetType(ClientMasterForm), "spread거래처마스터")>
    <InlineData(GetType(DialogForm5604), "spread매입매출집계표")>
    <InlineData(GetType(EmployeeMasterForm), "spread직원마스터")>
    <InlineData(GetType(JournalForm), "spread분개장")>
    <InlineData(GetType(AccountSubjectForm), "spread계정과목")>
    <InlineData(GetType(CardBalanceForm), "spread신용카드")>
    <InlineData(GetType(ProductMasterForm), "spread상품마스터")>
    <InlineData(GetType(ProductServiceHistoryForm), "spread상품별입출고현황")>
    <InlineData(GetType(ProductStockLedgerForm), "spread상품재고장")>
    <InlineData(GetType(StockComparisonForm), "spread상품재고장")>
    <InlineData(GetType(StockLedgerByProductForm), "spread상품별재고장")>
    Public Sub PageRangeFromPageTwoStartsAtPageTwosRows(ByVal t As Type, ByVal spreadName As String)
        ' Each form gets 200 rows of text in column 1 of its list sheet, so that page 2 has rows
        ' to print.
        Using frm As Form = CType(Activator.CreateInstance(t), Form), bmp As New Drawing.Bitmap(850, 1100), g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
            With 시트(frm, spreadName)
                .RowCount = 200
                For r As Integer = 0 To .RowCount - 1
                    .Cells(r, 1).Text = "행" & r
                Next
            End With
            ' Builds page arguments whose printer settings name page 2 as both first and last
            ' page, with the given range. It runs the form's PrintPage handler and returns the
            ' arguments so that HasMorePages can be read.
            Dim 쪽 = Function(ByVal range As Drawing.Printing.PrintRange) As Drawing.Printing.PrintPageEventArgs
                         Dim ps As New Drawing.Printing.PageSettings()
                         ps.PrinterSettings.PrintRange = range : ps.PrinterSettings.FromPage = 2 : ps.PrinterSettings.ToPage = 2
                         Dim e As New Drawing.Printing.PrintPageEventArgs(g, New Drawing.Rectangle(50, 50, 750, 1000), New Drawing.Rectangle(0, 0, 850, 1100), ps)
                         호출(frm, "pd1_PrintPage", Nothing, e)
                         Return e
                     End Function
            호출(frm, "pd1_BeginPrint", Nothing, New Drawing.Printing.PrintEventArgs())
            쪽(Drawing.Printing.PrintRange.AllPages)
            ' In an all-pages job, current_row after the first call marks the end of page 1, and
            ' after the second call the end of page 2.
            Dim 첫쪽끝 As Integer = CInt(필드(frm, "current_row"))
            쪽(Drawing.Printing.PrintRange.AllPages)
            Dim 둘째쪽끝 As Integer = CInt(필드(frm, "current_row"))
            ' Page 1 must print at least one row, and page 2 must add more.
            Assert.InRange(첫쪽끝, 1, 둘째쪽끝 - 1)

            호출(frm, "pd1_BeginPrint", Nothing, New Drawing.Printing.PrintEventArgs())
            ' A fresh job for page 2 only must print page 2's rows in a single call, stopping
            ' where the all-pages job's page 2 stopped, with no page after it.
            Assert.False(쪽(Drawing.Printing.PrintRange.SomePages).HasMorePages)
            Assert.Equal(둘째쪽끝, CInt(필드(frm, "current_row")))
        End Using
    End Sub
End Class

''' <summary>
''' 6210-전자세금계산서: the commands sent for the selected invoice, against the connector stand-in.
''' </summary>
Public Class ElectronicDocumentCommandTests
    Implements IClassFixture(Of StartDatabaseFixture)

    Public Sub New(ByVal fixture As StartDatabaseFixture)
        한국어()
        ' Logs in, then sets the connector credentials and turns on electronic billing before each
        ' test.
        Assert.True(New frmLogin().login("tester", "pw"))
        g_작업환경.트러스빌_UserID = "tbuser"
        g_작업환경.트러스빌_UserPassword = "pw"
        g_작업환경.세금계산서_bEB사용여부 = True
    End Sub

    ''' <summary>
    ''' Shared by the class's tests, so each issued invoice gets a new register number within the
    ''' run.
    ''' </summary>
    Private Shared n등록번호 As Integer = 0

    ''' <summary>
    ''' Records a register row for the pub code, then issues that pub code through the connector
    ''' with the same user and password. A result of 1 is required before the form's commands act on
    ''' it.
    ''' </summary>
    Private Shared Function 발행(ByVal str발행코드 As String) As cls계산서발행대장
        n등록번호 += 1
        Dim 대장 As New cls계산서발행대장("") With {.등록일자 = Today, .등록번호 = n등록번호, .계산서종류 = cls계산서종류.세금계산서,
                                                  .사업자번호 = "123-45-67890", .상호 = "가나상사", .발행코드_PubCode = str발행코드}
        Assert.True(대장.write전자세금계산서("", DatabaseManager.cls기록종류.추가))
        Dim eb As New EB_CONNECTORLib.EB_Connector
        Dim n As Integer = 0, s As String = ""
        eb.V3EBInit("tbuser", "pw", 1, 1, n, s)
        eb.PubEbill("<ebconnector_rule><data pubcode=""" & str발행코드 & """/></ebconnector_rule>", "PUB_NI_V3", n, s)
        Assert.Equal(1, n)
        Return 대장
    End Function

    ''' <summary>
    ''' Reads the stored document state of the pub code back from the ledger.
    ''' </summary>
    Private Shared Function 원장상태(ByVal str발행코드 As String) As cls세금계산서원장
        Dim 원장 As New cls세금계산서원장("")
        원장.발행코드_PubCode = str발행코드
        Assert.True(원장.read문서상태())
        Return 원장
    End Function

    <Fact>
    Public Sub SendingToTheTaxOfficeStoresTheReceivedState()
        발행("KF02PA0001")
        Dim frm As New ElectronicDocumentForm
        ' The form's commands take the pub code from its m_cls계산서발행대장 field, so the code is set
        ' there directly.
        CType(필드(frm, "m_cls계산서발행대장"), cls계산서발행대장).발행코드_PubCode = "KF02PA0001"

        Assert.True(CBool(호출(frm, "send계산서명령", "NTS_SND")))
        ' After NTS_SND, the ledger's transmit state to the tax office is 11.
        Assert.Equal("11", 원장상태("KF02PA0001").전송여부_nts)
    End Sub

    <Fact>
    Public Sub CancellingBeforeAReissueCancelsTheIssueUnlessTheRecipientApproved()
        발행("KF02PA0002")
        Dim frm As New ElectronicDocumentForm
        CType(필드(frm, "m_cls계산서발행대장"), cls계산서발행대장).발행코드_PubCode = "KF02PA0002"

        ' Not approved yet (30): the issue is cancelled (TRANS_PC).
        Assert.True(CBool(호출(frm, "process계산서발행취소")))
        Dim 원장 As cls세금계산서원장 = 원장상태("KF02PA0002")
        ' A cancelled issue has document status 99 and issue state D.
        Assert.Equal("99", 원장.문서상태_Status)
        Assert.Equal("D", 원장.전자문서발급상태_PubStatus)

        ' Approved by the recipient (50): the supplier asks for the cancel (TRANS_PCS).
        발행("KF02PA0003")
        CType(필드(frm, "m_cls계산서발행대장"), cls계산서발행대장).발행코드_PubCode = "KF02PA0003"
        원장 = New cls세금계산서원장("") With {.발행코드_PubCode = "KF02PA0003"}
        ' Marks the third invoice as approved (50), so the cancel takes the supplier-request path
        ' that ends in status 66.
        Assert.True(원장.update문서상태("50", "", "10"))
        Assert.True(CBool(호출(frm, "process계산서발행취소")))
        Assert.Equal("66", 원장상태("KF02PA0003").문서상태_Status)
    End Sub
End Class

''' <summary>
''' 1100-견적서 관리: a quote marked as ordered, and the voucher screens' own small steps.
''' </summary>
Public Class EstimateAndVoucherStepTests
    Implements IClassFixture(Of StartDatabaseFixture)

    Public Sub New(ByVal fixture As StartDatabaseFixture)
        한국어()
        Assert.True(New frmLogin().login("tester", "pw"))
    End Sub

    <Fact>
    Public Sub OrderRegistrationMarksTheQuoteInTheListAndTheDatabase()
        ' The voucher read joins the customer master on its configured key column.
        With g_작업환경.m_cls거래처마스터_필드정보
            ' The key column name is filled in only when it is blank; as a global setting it stays
            ' set for later tests.
            If .거래처코드 = "" Then .거래처코드 = "거래처코드"
        End With
        ' A quote that is not yet ordered: 계산서출력여부 starts at N and is the flag that order
        ' registration turns to Y.
        Dim 견적 As New cls전표("") With {.거래일자 = Today, .전표종류 = cls전표종류.견적서, .거래처코드 = "", .합계금액 = 1000,
                                         .적요 = "견적", .폐기여부 = "N", .계산서출력여부 = "N"}
        Assert.True(견적.write전표레코드("", 견적, DatabaseManager.cls기록종류.추가))

        Using frm As New EstimateManagementForm
            Dim s As SheetView = 시트(frm, "spread전표리스트")
            ' One list row points at the quote by date (column 7, short date text) and number
            ' (column 8); process수주등록 acts on the active row.
            s.RowCount = 1
            s.Cells(0, 7).Text = Today.ToShortDateString()
            s.Cells(0, 8).Text = CStr(견적.전표번호)
            s.ActiveRowIndex = 0

            호출(frm, "process수주등록")

            Assert.Equal("Y", 값("SELECT 계산서출력여부 FROM " & cls전표.TBLNAME_전표 & " WHERE 전표번호=" & 견적.전표번호 & " AND 전표종류='Q1'"))
            ' In the list, column 1 shows the mark as the formula True.
            Assert.Equal("True", s.Cells(0, 1).Formula)
        End Using
    End Sub

    <Fact>
    Public Sub TheQuoteTotalInWordsTakes만OnlyWithItsDigits()
        ' The quote print writes its total as 일금…정.
        Assert.Equal("일억원", cls공통.get한글금액(100000000))
        ' The 만 group of 100000000 is all zeros, so no 만 is written; 120000000 has 2000 there,
        ' written as 이천만.
        Assert.Equal("일억이천만원", cls공통.get한글금액(120000000))
    End Sub

    <Fact>
    Public Sub WithoutAnAccountTheBankNameAndAmountAreCleared()
        Using frm As New VoucherEntryForm
            컨트롤(Of ComboBox)(frm, "cb계좌번호").Text = ""
            컨트롤(Of Label)(frm, "lb은행명").Text = "국민은행"
            컨트롤(Of TextBox)(frm, "ed은행금액").Text = "5,000"

            호출(frm, "do은행계좌선택처리")

            Assert.Equal("", 컨트롤(Of Label)(frm, "lb은행명").Text)
            Assert.Equal("", 컨트롤(Of TextBox)(frm, "ed은행금액").Text)
        End Using
    End Sub

    <Fact>
    Public Sub AccountBalanceFollowsTheBankName()
        Using frm As New VoucherEntryForm
            컨트롤(Of Label)(frm, "lb은행명").Text = "국민은행"
            호출(frm, "set계좌잔액", Today, "없는계좌")
            ' An account that does not exist has a balance of 0, added to the bank name as =0원;
            ' the pattern also accepts decimal places.
            Assert.Matches("^국민은행=0(\.0+)?원$", 컨트롤(Of Label)(frm, "lb은행명").Text)
        End Using
    End Sub
End Class

''' <summary>
''' 2130-대체전표 and the sales summaries: the row read, the debit/credit balance and the margin rate.
''' </summary>
Public Class TransferAndSummaryStepTests
    Implements IClassFixture(Of StartDatabaseFixture)

    Public Sub New(ByVal fixture As StartDatabaseFixture)
        한국어()
        g_작업환경.n소수점자릿수 = 0
    End Sub

    <Fact>
    Public Sub TransferRowIsDebitWhenItHasADebitAmountAndCreditOtherwise()
        Using frm As New TransferVoucherForm
            필드설정(frm, "m_대체전표", New cls대체전표(""))
            Dim s As SheetView = 시트(frm, "spread계정과목")
            ' Setting 0 rows first drops whatever rows were there, so the three rows start empty.
            s.RowCount = 0
            s.RowCount = 3
            ' Cells hold name=code text; column 2 is the debit amount and column 3 the credit
            ' amount.
            s.Cells(0, 0).Text = "현금=101" : s.Cells(0, 1).Text = "가나상사=C01" : s.Cells(0, 2).Text = "1,500"
            s.Cells(1, 0).Text = "보통예금=103" : s.Cells(1, 3).Text = "1,500"

            ' Row 0 has a debit amount, so it reads as a debit of 1500, with both codes taken from
            ' after the =.
            Assert.True(CBool(호출(frm, "getValueRowspread계정과목", 0)))
            Dim 행 As cls대체전표 = CType(필드(frm, "m_대체전표"), cls대체전표)
            Assert.Equal("101", 행.계정코드)
            Assert.Equal("C01", 행.거래처코드)
            Assert.Equal(cls차대변구분.차변, 행.차대변구분)
            Assert.Equal(1500.0, 행.금액)

            ' Row 1 has only a credit amount. The same m_대체전표 object is filled again, so 행 now
            ' shows row 1.
            Assert.True(CBool(호출(frm, "getValueRowspread계정과목", 1)))
            Assert.Equal(cls차대변구분.대변, 행.차대변구분)
            Assert.Equal(1500.0, 행.금액)

            ' A row without an account is no entry.
            Assert.False(CBool(호출(frm, "getValueRowspread계정과목", 2)))
            ' Row 3 lies past the three rows and is refused as well.
            Assert.False(CBool(호출(frm, "getValueRowspread계정과목", 3)))

            ' Debit 1500 equals credit 1500, so the check passes and stores the debit total;
            ' changing the credit to 1400 makes them differ.
            Assert.True(CBool(호출(frm, "do차대변합계검사")))
            Assert.Equal(1500.0, CDbl(필드(frm, "m_차변합계")))
            s.Cells(1, 3).Text = "1,400"
            Assert.False(CBool(호출(frm, "do차대변합계검사")))
        End Using
    End Sub

    <Fact>
    Public Sub TransferRowIsReadBackWithTheFractionOfItsAmounts()
        Dim 행 As New cls대체전표("") With {.거래일자 = Today, .전표번호 = 45, .계정코드 = "101", .차대변구분 = cls차대변구분.차변, .금액 = 1500.5, .카드금액 = 2.25}
        Assert.True(행.write레코드())
        ' write레코드 assigns 자료순서, which, together with the date and voucher number, finds the row
        ' again.
        Dim 읽음 As New cls대체전표("") With {.거래일자 = Today, .전표번호 = 45, .자료순서 = 행.자료순서}
        Assert.True(읽음.read레코드())
        ' The fractions survive the round trip unchanged: 1500.5 and 2.25.
        Assert.Equal(1500.5, 읽음.금액)
        Assert.Equal(2.25, 읽음.카드금액)
    End Sub

    <Fact>
    Public Sub MarginRateIsAgainstTheCostAndBlankWithoutCost()
        ' Each of the three forms has its own get손익율, and all of them must give the same texts.
        For Each frm As Object In New Object() {New SalesMarginSummaryForm, New SalesProfitByVendorForm, New ItemSearchForm}
            ' 1000 against 4000 gives 25.00%.
            Assert.Equal("25.00%", CStr(호출(frm, "get손익율", 1000.0, 4000.0)))
            ' -500 against -1000 gives -50.00%, so the sign follows the first argument rather than
            ' the quotient.
            Assert.Equal("-50.00%", CStr(호출(frm, "get손익율", -500.0, -1000.0)))
            ' A second argument of zero gives an empty text instead of a rate.
            Assert.Equal("", CStr(호출(frm, "get손익율", 1000.0, 0.0)))
            CType(frm, IDisposable).Dispose()
        Next
    End Sub
End Class
