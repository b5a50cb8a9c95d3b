Imports System.Reflection

''' <summary>
''' The book, statement and client report screens, each opened where the program opens it
''' (menu key or calling screen) against the company database of StartDatabaseFixture, over vouchers
''' written through the program's own classes: a sale of 10 pens to 가나상사 (salesperson 홍길동), a
''' consignment of 10 pens to it, a cash borrowing of 500,000 and a card charge.
''' </summary>
Public Class BookClientReportScreensTests
    Implements IClassFixture(Of StartDatabaseFixture)

    ''' <summary>
    ''' Shared across every instance of this class. xUnit builds a new instance for each test, so
    ''' the constructor runs once per test, but this flag lets only the first run write the
    ''' permissions and data; later tests read the same rows.
    ''' </summary>
    Private Shared m_bData As Boolean = False

    ''' <summary>
    ''' Every test passes through here. It sets the culture, logs in and sets the work date each
    ''' time, then stops early on any run after the first.
    ''' </summary>
    Public Sub New(ByVal fixture As StartDatabaseFixture)
        ' The program writes dates in the Korean culture it was made for.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
        ' The login result is asserted, so a failed login stops the test before any screen is
        ' opened.
        Assert.True(New frmLogin().login("tester", "pw"))
        ' The work date is set to the same Today on which every voucher, item line and card
        ' transaction below is dated.
        g_작업환경.set작업일자(Today)
        If m_bData Then Exit Sub
        m_bData = True
        ' The field settings of the masters as the program reads them at its start, the sites (사업장정보)
        ' in the company database as an empty setting leaves them.
        g_작업환경.DB명_사업장정보 = g_작업환경.DB명
        Assert.True(g_작업환경.getDBConfig(""))
        ' A full-permission row for tester is written for every menu key the tests open through
        ' 메뉴, plus 4301. The screens opened directly (frm3031, 0093, 5800) are not listed.
        For Each 화면번호 As String In New String() {"3001", "3005", "3006", "3010", "3030", "3070", "3160", "3310", "3320", "5330", "5600", _
                                                   "5610", "5620", "5621", "5622", "5640", "5700", "5710", "5720", "4301"}
            Dim 권한 As New cls사용권한("") With {.화면번호 = 화면번호, .사용자아이디 = "tester", .사용권한모든권한 = "Y",
                .사용권한추가 = "Y", .사용권한수정 = "Y", .사용권한폐기 = "Y", .사용권한조회 = "Y", .사용권한인쇄 = "Y", .사용거부 = "N"}
            ' This runs only on the first construction because of the guard above, so each screen
            ' number is added once per test run.
            Assert.True(권한.write레코드(DatabaseManager.cls작업종류.추가))
        Next
        write자료()
    End Sub

#Region "helpers"
    ''' <summary>
    ''' Writes the shared data once. It creates two clients, each with a credit-limit row, and
    ''' product P001. It then writes a credit sale voucher with its item lines and posts it to the
    ''' journal and the client ledger. It adds a cash borrowing voucher posted to the journal, and
    ''' one card with one 70,000 transaction.
    ''' </summary>
    Private Shared Sub write자료()
        For Each 코드 As String In New String() {"C001", "C002"}
            ' C001 and C002 both carry 홍길동 as 고객담당자, the name the salesperson screens 5620, 5621,
            ' 5622 and 5330 are checked against.
            Dim 거래처 As New cls거래처마스터("") With {.거래처코드 = 코드, .거래처명 = If(코드 = "C001", "가나상사", "다라상사"), .거래처구분 = "3",
                                                    .긴급전화 = "010-1", .고객담당자 = "홍길동"}
            거래처.상호 = 거래처.거래처명
            Assert.True(거래처.write거래처마스터레코드(거래처, DatabaseManager.cls기록종류.추가))
            ' The credit-limit write is not asserted, unlike the other writes.
            Dim 여신 As New cls거래처여신한도 With {.거래처코드 = 코드, .고객담당자 = "홍길동"}
            여신.write레코드()
        Next
        ' Warehouse 1 matches the 창고번호 of every item line below.
        Dim 상품 As New cls상품마스터("") With {.상품코드 = "P001", .상품명 = "볼펜", .창고번호 = 1}
        Assert.True(상품.write상품마스터레코드(상품, DatabaseManager.cls기록종류.추가, False, False, False, False))

        Dim 분개 As New cls자동분개
        ' The sale is 10,000 supply plus 1,000 VAT, giving 11,000, all on credit (외상금액). That is
        ' the 11,000 the client and receivable screens expect, and the 10,000 the income statement
        ' expects.
        Dim 매출 As New cls전표("") With {.거래일자 = Today, .전표종류 = cls전표종류.매출, .전표종류명 = cls전표종류명.매출, .전표보조종류 = "1",
            .거래처코드 = "C001", .거래처명 = "가나상사", .계정코드 = cls계정코드.상품매출, .공급가액 = 10000, .부가세 = 1000, .합계금액 = 11000,
            .외상금액 = 11000, .고객담당자 = "홍길동", .적요 = "볼펜 매출", .폐기여부 = "N"}
        ' The item lines below take 매출.전표번호 as it stands after this write.
        Assert.True(매출.write전표레코드("", 매출, DatabaseManager.cls기록종류.추가))
        ' The sale, a consignment of the same pens, and an A/S intake for each client.
        For Each 품목 As String() In New String()() {New String() {cls전표종류.매출, "C001"}, New String() {cls전표종류.판매위탁, "C001"},
                                                   New String() {cls전표종류.AS입고, "C001"}, New String() {cls전표종류.AS입고, "C002"}}
            ' Each line is 10 pens at 1,000, giving 10,000 plus 1,000 VAT. 비고 holds the client
            ' code, which is the text the service-history test finds with C002 and rejects with
            ' C001. The consignment line gives the quantity 10 checked by 5720.
            Dim 입출 As New cls매입매출장("") With {.거래일자 = Today, .거래구분 = "1", .전표번호 = 매출.전표번호, .전표종류 = 품목(0), .거래처코드 = 품목(1),
                .상품코드 = "P001", .창고번호 = 1, .수량 = 10, .단가 = 1000, .공급가 = 10000, .부가세 = 1000, .합계금액 = 11000, .비고 = 품목(1),
                .고객담당자 = "홍길동", .폐기여부 = "N"}
            Assert.True(입출.write레코드(DatabaseManager.cls기록종류.추가))
        Next
        ' Posting runs after all four item lines exist. The same sale voucher goes to both the
        ' journal and the client ledger.
        Assert.True(분개.전표관련자료기록("", 매출))
        Assert.True(분개.거래처관련자료기록("", 매출))

        ' A cash receipt of 500,000 booked to 단기차입금 with no client. 3010, 3070 and 3160 look for
        ' its 적요 next to 500,000, and 3310 looks for the amount alone.
        Dim 차입 As New cls전표("") With {.거래일자 = Today, .전표종류 = cls전표종류.입금, .전표종류명 = cls전표종류명.입금, .전표보조종류 = "1",
            .계정코드 = cls계정코드.단기차입금, .계정명 = "단기차입금", .공급가액 = 500000, .합계금액 = 500000, .현금금액 = 500000,
            .적요 = "운영자금 차입", .폐기여부 = "N"}
        Assert.True(차입.write전표레코드("", 차입, DatabaseManager.cls기록종류.추가))
        ' With no client on this voucher, only the journal posting is made.
        Assert.True(분개.전표관련자료기록("", 차입))

        Dim 카드 As New cls신용카드("") With {.카드구분 = cls카드구분.판매, .카드번호 = "1234-1234-1234-1234", .카드명 = "법인카드", .카드소유자 = "", .거래은행코드 = "",
                                             .거래개설번호 = "", .승인전화번호 = "", .가맹점번호 = "", .비고 = "", .폐기여부 = "N"}
        Assert.True(카드.write신용카드레코드(카드, DatabaseManager.cls기록종류.추가))
        ' A single 70,000 출금 transaction on the card above. 3031 finds it by its 적요 주유비.
        Dim 카드내역 As New cls카드내역("") With {.거래일자 = Today, .자료종류 = "0", .전표번호 = 1, .전표종류 = cls전표종류.출금, .거래처코드 = "",
            .카드구분 = cls카드구분.판매, .카드번호 = "1234-1234-1234-1234", .카드거래종류 = "1", .적요 = "주유비", .거래금액 = 70000, .비고 = "", .폐기여부 = "N"}
        Assert.True(카드내역.write카드내역레코드(카드내역, DatabaseManager.cls기록종류.추가))
    End Sub

    Private Shared Function ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        ' Find searches nested containers too. Taking element 0 throws when no control has the
        ' name, so a renamed control fails the test at once.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Runs a process* method of the screen (declared on it or on the screen it extends).</summary>
    Private Shared Sub 호출(ByVal obj As Object, ByVal name As String)
        Dim t As Type = obj.GetType()
        ' DeclaredOnly keeps GetMethod to the one type it is asked about, so the loop climbs
        ' BaseType until a type declares the method. If none does, t becomes Nothing and the next
        ' GetMethod throws.
        Const flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly
        Do While t.GetMethod(name, flags) Is Nothing
            t = t.BaseType
        Loop
        Dim m As MethodInfo = t.GetMethod(name, flags)
        ' The argument array holds one Nothing per parameter. A method with a sender/e signature
        ' runs with both set to Nothing, and a method with no parameters gets an empty array.
        m.Invoke(obj, New Object(m.GetParameters().Length - 1) {})
    End Sub

    ''' <summary>The first row of a sheet whose cells hold all the texts, "|"-joined, or Nothing.</summary>
    Private Shared Function 행(ByVal f As Form, ByVal spreadName As String, ParamArray texts As String()) As String
        ' Cells are compared by whole text, not substring. For example, 3005's "마감" does not match
        ' a row that reads "미마감". The joined result lets callers pick a column by index, as 5640
        ' does.
        Dim sheet = ctl(Of FarPoint.Win.Spread.FpSpread)(f, spreadName).ActiveSheet
        For r As Integer = 0 To sheet.RowCount - 1
            Dim cells As New List(Of String)
            For c As Integer = 0 To sheet.ColumnCount - 1
                cells.Add(sheet.Cells(r, c).Text)
            Next
            If Array.TrueForAll(texts, Function(t) cells.Contains(t)) Then Return String.Join("|", cells.ToArray())
        Next
        Return Nothing
    End Function

    ''' <summary>Opens the screen of a menu key the way the main menu does, then runs its search.</summary>
    Private Shared Function 메뉴(Of T As Form)(ByVal strKey As String, Optional ByVal b검색 As Boolean = True) As T
        ' A new main form opens the screen through the same launch path the menu uses. The screen
        ' is then read back from Dialog's shared field named "Dialog" plus the key, for example
        ' Dialog3010. A type that does not match T fails the cast.
        Dim main As New frmMain
        main.launch화면(strKey)
        Dim f As T = CType(GetType(Dialog).GetField("Dialog" & strKey).GetValue(Nothing), T)
        Assert.True(f.Visible)
        ' Screens that need criteria first pass False and run process검색 themselves after filling
        ' them.
        If b검색 Then 호출(f, "process검색")
        Return f
    End Function

    Private Shared Function 열린화면(Of T As Form)() As T
        ' Used for screens that another screen opens, such as frm3031 from 3030, which 메뉴 cannot
        ' reach through a Dialog field.
        For Each f As Form In Application.OpenForms
            If TypeOf f Is T AndAlso f.Visible Then Return CType(f, T)
        Next
        Throw New Xunit.Sdk.XunitException(GetType(T).Name & " is not open")
    End Function

    ''' <summary>Picks the client 가나상사 in a client screen's client box and searches.</summary>
    Private Shared Sub 거래처(ByVal f As Form)
        ' Both the name and the code are filled before the search, so the screen does not need its
        ' own lookup to resolve the client.
        ctl(Of TextBox)(f, "ed거래처명").Text = "가나상사"
        ctl(Of TextBox)(f, "ed거래처코드").Text = "C001"
        호출(f, "process검색")
    End Sub

    ''' <summary>Answers the next message box with OK once the program waits for it.</summary>
    Private Shared Sub 확인()
        Dim h As EventHandler = Nothing
        ' The handler runs on Application.Idle, which fires once the message box's modal loop is
        ' waiting. It clicks the first button, among the top-level controls of the open forms,
        ' whose DialogResult is OK or whose text is OK.
        h = Sub(s As Object, e As EventArgs)
                For Each f As Form In Application.OpenForms
                    For Each b As Button In f.Controls.OfType(Of Button)()
                        If b.DialogResult = DialogResult.OK OrElse b.Text = "OK" Then
                            ' The handler removes itself before clicking, so later idle events do
                            ' not press buttons on other forms.
                            RemoveHandler Application.Idle, h
                            b.PerformClick()
                            Exit Sub
                        End If
                    Next
                Next
            End Sub
        ' This must be attached before the call that raises the message box, because that call
        ' does not return until the box is closed.
        AddHandler Application.Idle, h
    End Sub

    Private Shared Function 조회(ByVal sql As String) As String
        Dim cmd As Odbc.OdbcCommand = Nothing, rd As Odbc.OdbcDataReader = Nothing
        DatabaseManager.setodbcCmd(cmd, rd)
        cmd.CommandText = sql
        ' ExecuteScalar's first column is converted to text; Nothing and DBNull both become "".
        ' The INSERT in the last test uses this too and ignores the result.
        Return Convert.ToString(cmd.ExecuteScalar())
    End Function
#End Region

#Region "books and statements"
    <Fact>
    Public Sub CashBook3010_ListsTheCashReceiptWithTheBalance()
        Dim f = 메뉴(Of DialogForm3010)("3010")
        Assert.NotNull(행(f, "spread현금출납장", "운영자금 차입", "500,000"))
        f.Close()
    End Sub

    <Fact>
    Public Sub AccountLedger3070_ListsTheEntriesOfTheChosenAccount()
        Dim f = 메뉴(Of DialogForm3070)("3070", False)
        ' The item is set as the "name=code" string the combo holds for 단기차입금. The search then
        ' runs only after the account is chosen.
        ctl(Of ComboBox)(f, "cb계정과목").SelectedItem = "단기차입금=" & cls계정코드.단기차입금
        호출(f, "process검색")
        Assert.NotNull(행(f, "spread계정별원장", "운영자금 차입", "500,000"))
        ' The sale voucher is on another account, so no row may carry its 적요.
        Assert.Null(행(f, "spread계정별원장", "볼펜 매출"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Borrowings3160_ListsTheBorrowingAccounts()
        Dim f = 메뉴(Of DialogForm3160)("3160")
        Assert.StartsWith("3160-차입금대장", f.Text)
        Assert.NotNull(행(f, "spread계정별원장", "운영자금 차입", "500,000"))
        f.Close()
    End Sub

    <Fact>
    Public Sub BalanceSheet3310_ShowsTheCashOfTheYear()
        Dim f = 메뉴(Of DialogForm3310)("3310")
        Assert.NotNull(행(f, "spread대차대조표", "500,000"))
        f.Close()
    End Sub

    <Fact>
    Public Sub IncomeStatement3320_ShowsTheSales()
        Dim f = 메뉴(Of DialogForm3320)("3320")
        Assert.NotNull(행(f, "spread손익계산서", "10,000"))
        f.Close()
    End Sub

    <Fact>
    Public Sub OpeningBalances3001_WritesTheTypedAmountAsTheAccountsOpening()
        Dim f = 메뉴(Of DialogForm3001)("3001")
        Dim sheet = ctl(Of FarPoint.Win.Spread.FpSpread)(f, "spread계정과목").ActiveSheet
        For r As Integer = 0 To sheet.RowCount - 1
            ' Column 1 holds the account code and column 4 the typed opening amount; only the 현금
            ' row is changed before process기록 saves the grid.
            If sheet.Cells(r, 1).Text = cls계정코드.현금 Then sheet.Cells(r, 4).Text = "1,000"
        Next
        호출(f, "process기록")
        ' The opening is read back as a 자료종류 '1' row of the daily account totals, with its debit
        ' cast to an integer.
        Assert.Equal("1000", 조회("SELECT CAST(차변금액 AS SIGNED) FROM " & cls계정일계.TBLNAME_계정일계 & " WHERE 계정코드='현금' AND 자료종류='1'"))
        Assert.NotNull(행(f, "spread계정과목", cls계정코드.현금, "1,000"))
        f.Close()
    End Sub

    <Fact>
    Public Sub DailyClose3005_ClosesTheVoucherDays()
        Dim f = 메뉴(Of DialogForm3005)("3005")
        ' Today's date must show as not yet closed before process일마감 runs, and as closed
        ' afterwards.
        Assert.NotNull(행(f, "spread일마감", Today.ToShortDateString, "미마감"))
        호출(f, "process일마감")
        Assert.NotNull(행(f, "spread일마감", Today.ToShortDateString, "마감"))
        f.Close()
    End Sub

    <Fact>
    Public Sub MonthClose3006_WritesTheMonthTotals()
        Dim f = 메뉴(Of DialogForm3006)("3006")
        확인()
        호출(f, "process월마감")
        ' Month totals are stored as 자료종류 '2' rows; at least one must exist for 현금.
        Assert.NotEqual("0", 조회("SELECT COUNT(*) FROM " & cls계정일계.TBLNAME_계정일계 & " WHERE 자료종류='2' AND 계정코드='현금'"))
        Assert.NotNull(행(f, "spread월계표", "현금"))
        f.Close()
    End Sub

    <Fact>
    Public Sub CardTransactions3031_OpenFromTheCardBalances()
        Dim card = 메뉴(Of CardBalanceForm)("3030", False)
        Dim sheet = card.spread신용카드.ActiveSheet
        For r As Integer = 0 To sheet.RowCount - 1
            ' The card's row is made active by its number, so process거래내역 opens the transactions
            ' of that card in frm3031.
            If sheet.Cells(r, CardBalanceForm.COL_카드번호).Text = "1234-1234-1234-1234" Then sheet.ActiveRowIndex = r
        Next
        호출(card, "process거래내역")
        Dim f = 열린화면(Of frm3031)()
        호출(f, "process검색")
        Assert.NotNull(행(f, "spread카드출납장", "주유비", "70,000"))
        f.Close()
        card.Close()
    End Sub

    <Fact>
    Public Sub HelpWindow0093_ListsTheHelpOfItsOwnerAndStaysForTheNextScreen()
        ' The help window is given a TransferVoucherForm as owner, and the text asserted below is
        ' the help it lists for that owner.
        Dim owner As New TransferVoucherForm
        Dialog.EnsureDialog0093()
        Dim help = Dialog.Dialog0093
        help.Owner = owner
        help.Visible = True
        Assert.Contains("툴팁표시: 각 항목에 대한 툴팁(도움말) 표시 여부를 지정합니다.", help.ed도움말.Text)
        ' dispose0093 only hides the window. The next EnsureDialog0093 returns the very same
        ' instance, as asserted by reference.
        Dialog.dispose0093()
        Assert.False(help.Visible)
        Dialog.EnsureDialog0093()
        Assert.Same(help, Dialog.Dialog0093)
        owner.Dispose()
    End Sub
#End Region

#Region "client reports"
    <Fact>
    Public Sub PurchasesSalesByClient5600_SumsTheSale()
        Dim f = 메뉴(Of DialogForm5600)("5600")
        Assert.NotNull(행(f, "spread매입매출집계표", "C001", "가나상사", "11,000"))
        f.Close()
    End Sub

    <Fact>
    Public Sub ClientTrades5610_ListsTheClientsItems()
        Dim f = 메뉴(Of CustomerRecentTradesForm)("5610", False)
        거래처(f)
        Assert.NotNull(행(f, "spread매입매출현황", "볼펜", "P001", "11,000"))
        f.Close()
    End Sub

    <Fact>
    Public Sub BySalesperson5620_SumsTheSalespersonsClient()
        Dim f = 메뉴(Of DialogForm5620)("5620")
        Assert.NotNull(행(f, "spread매입매출집계표", "홍길동", "가나상사", "11,000"))
        f.Close()
    End Sub

    <Fact>
    Public Sub BySalespersonAllSites5622_TagsTheRowsWithTheSite()
        Dim f = 메뉴(Of DialogForm5622)("5622")
        Assert.NotNull(행(f, "spread매입매출집계표", "본사", "홍길동", "가나상사"))
        f.Close()
    End Sub

    <Fact>
    Public Sub SalespersonTransactions5621_ListsTheSaleLine()
        Dim f = 메뉴(Of DialogForm5621)("5621")
        Assert.NotNull(행(f, "spread거래내역", "홍길동", "볼펜", "가나상사"))
        f.Close()
    End Sub

    <Fact>
    Public Sub BalancesBySalesperson5330_ShowsTheReceivable()
        Dim f = 메뉴(Of DialogForm5330)("5330", False)
        ctl(Of CheckBox)(f, "chk기준일자").Checked = True
        호출(f, "process검색")
        Assert.NotNull(행(f, "spread거래처외상잔액", "홍길동", "가나상사", "11,000"))
        f.Close()
    End Sub

    <Fact>
    Public Sub MonthlyByClient5640_PutsTheSaleInItsMonth()
        Dim f = 메뉴(Of DialogForm5640)("5640")
        Dim row As String = 행(f, "spread집계표", "가나상사")
        Assert.NotNull(row)
        ' The grid's columns come in pairs per month after the leading columns, so this month's
        ' amount sits at 8 + 2 × month. For example, March reads column 14.
        Assert.Equal("11,000", row.Split("|"c)(8 + 2 * Today.Month))
        f.Close()
    End Sub

    <Fact>
    Public Sub ClientProducts5700_SumsThePensSold()
        Dim f = 메뉴(Of DialogForm5700)("5700", False)
        거래처(f)
        Assert.NotNull(행(f, "spread집계표", "볼펜", "P001", "11,000"))
        f.Close()
    End Sub

    ''' <summary>A product master kept with no class field still sorts and sums.</summary>
    <Fact>
    Public Sub ClientProducts5700_WithNoClassFieldSumsThePensSold()
        ' g_작업환경 is shared by every test, so the product-class field setting is blanked only
        ' inside Try and restored in Finally, even when an assertion fails.
        Dim str분류 As String = g_작업환경.m_cls상품마스터_필드정보.상품분류코드
        g_작업환경.m_cls상품마스터_필드정보.상품분류코드 = ""
        Try
            Dim f = 메뉴(Of DialogForm5700)("5700", False)
            거래처(f)
            Assert.NotNull(행(f, "spread집계표", "볼펜", "P001", "11,000"))
            f.Close()
        Finally
            g_작업환경.m_cls상품마스터_필드정보.상품분류코드 = str분류
        End Try
    End Sub

    <Fact>
    Public Sub ClientProductLines5710_ListsTheLinesOfTheProduct()
        Dim f = 메뉴(Of DialogForm5710)("5710", False)
        ctl(Of TextBox)(f, "ed상품코드").Text = "P001"
        거래처(f)
        Assert.NotNull(행(f, "spread거래현황", Today.ToShortDateString, "11,000"))
        f.Close()
    End Sub

    <Fact>
    Public Sub ClientConsignments5720_ShowsTheConsignedPens()
        Dim f = 메뉴(Of DialogForm5720)("5720", False)
        거래처(f)
        Assert.NotNull(행(f, "spread집계표", "볼펜", "P001", "10"))
        f.Close()
    End Sub

    <Fact>
    Public Sub ServiceHistoryOf5800_KeepsToTheClient()
        ' Opened directly with its product and client fields set before Show, not through the
        ' menu. Only C002's A/S line, whose 비고 is C002, may appear.
        Dim f As New ProductServiceHistoryForm With {.m_str상품코드 = "P001", .m_str거래처코드 = "C002", .m_str거래처명 = "다라상사"}
        f.Show()
        호출(f, "process검색")
        Assert.NotNull(행(f, "spread상품별입출고현황", "C002"))
        Assert.Null(행(f, "spread상품별입출고현황", "C001"))
        f.Close()
    End Sub
#End Region

    ''' <summary>3006 searched for a month two years back on a machine whose short date is month/day/year.</summary>
    <Fact>
    Public Sub MonthClose3006_FindsTheMonthUnderAnotherDatePattern()
        ' The first day of this month two years back. A month-total row of 700 for 현금 is inserted
        ' directly for that day, so no closing is needed to produce it.
        Dim 월초 As New Date(Today.Year - 2, Today.Month, 1)
        조회("INSERT INTO " & cls계정일계.TBLNAME_계정일계 & " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액)" &
            " VALUES ('" & cls계정코드.현금 & "', '" & Format(월초, "yyyy-MM-dd") & "', '2', 700, 0, 700)")
        Dim f = 메뉴(Of DialogForm3006)("3006", False)
        ctl(Of DateTimePicker)(f, "dt처리연월").Value = 월초
        ' The culture is switched only after the screen is open, so just the search runs under
        ' month/day/year short dates. The constructor of the next test sets ko-KR again.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        호출(f, "process검색")
        Assert.NotNull(행(f, "spread월계표", "현금", "700"))
        f.Close()
    End Sub
End Class
