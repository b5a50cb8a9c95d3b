Imports System.IO
Imports System.Linq

''' <summary>
''' 2820 샵킬러: the import of a shop's orders (cls종합쇼핑몰매출주문서.importHTML, as
''' SalesOrderForm.process매출자료가져오기 calls it for a ticked shop) against the shop web-service
''' stand-in (stubs/ShopServer, a process on a free loopback port) serving two orders of two products.
''' </summary>
Public Class ShopImportTests
    Inherits LoggedInScreenTests
    Implements IClassFixture(Of StartDatabaseFixture)

    ''' <summary>
    ''' The fixture argument only ties this class to the shared database fixture; the body adds
    ''' nothing to what the base class constructor does.
    ''' </summary>
    Public Sub New(ByVal fixture As StartDatabaseFixture)
    End Sub

    ''' <summary>
    ''' Writes the shop's three tab-separated files, serves them from a child process on a free
    ''' port, imports once with delivery charges on and once more with the defaults, then reads the
    ''' stored orders back through the list classes.
    ''' </summary>
    <Fact>
    Public Sub ImportTakesTheShopsOrdersWithTheirProducts()
        ' The process id in the folder name keeps concurrent test runs from writing into each
        ' other's shop folder; the Finally block removes it recursively.
        Dim strShop As String = Path.Combine(Path.GetTempPath(), "talbenex-shop-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(strShop)
        ' The order and completion dates use the compact yyyyMMdd form, and they fall on today,
        ' inside the Today-to-Today range the import is given.
        Dim d As String = Today.ToString("yyyyMMdd")
        파일(strShop, "orderSale.txt",
             "마켓종류|마켓주문번호|솔루션주문번호|주문일|완료일|주문자아이디|주문자명|결제방법|상품총액|배송비|결제금액|상품분류코드|상품코드|상품명|수량|매출단가",
             "01|M-1|S-1|" & d & "|" & d & "|kim01|김철수|현금|25000|2500|27500|000001|P-100|볼펜|5|1000",
             "|||||||||||000001|P-200|공책|10|2000",
             "02|M-2|S-2|" & d & "|" & d & "|lee02|이영희|외상|5000||5000|000001|P-100|볼펜|1|1000",
             "|||||||||||000001|P-200|공책|2|2000")
        파일(strShop, "products.txt", "상품분류코드|상품코드|상품명|매입단가|매출단가", "000001|P-100|볼펜|600|1000", "000001|P-200|공책|1200|2000")
        파일(strShop, "category.txt", "대분류코드|대분류명", "000001|문구")

        ' Binding port 0 makes the system pick a free port; the listener is stopped at once so the
        ' child process can bind that same port itself.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0) : listener.Start()
        Dim nPort As Integer = CType(listener.LocalEndpoint, Net.IPEndPoint).Port : listener.Stop()
        ' The folder path is wrapped in quotes so a temp path with spaces stays one argument; the
        ' server executable is looked up in the test output directory.
        Dim psi As New ProcessStartInfo("mono", String.Format("""{0}"" ""{1}"" {2}", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ShopServer.exe"), strShop, nPort))
        ' Redirecting standard output requires UseShellExecute to be False.
        psi.UseShellExecute = False : psi.RedirectStandardOutput = True
        Dim server As Process = Process.Start(psi)
        Try
            ' ReadLine blocks until the server prints its first line, so the import never connects
            ' before the server is listening.
            server.StandardOutput.ReadLine() ' "serving ...": it listens.
            ' Each spread is given one sheet before the import fills it.
            Dim preload As New FarPoint.Win.Spread.FpSpread, products As New FarPoint.Win.Spread.FpSpread
            preload.Sheets.Add(New FarPoint.Win.Spread.SheetView)
            products.Sheets.Add(New FarPoint.Win.Spread.SheetView)
            Dim 주문서 As New cls종합쇼핑몰매출주문서("")
            ' The shop's name, its "아이디,암호" and its URL, as the ticked row of the shop list gives them;
            ' 운반비 추가 ticked in the import options (2,500 a unit).
            Assert.True(주문서.importHTML(preload, products, cls전표종류.매출, "시험샵", "shopid,shoppw", "http://127.0.0.1:" & nPort,
                                       Today.ToShortDateString, Today.ToShortDateString, False, True, True, 2500))
            ' S-1's 배송비 is a 택배비 line whose product is in the shop's list, for 2821 to match.
            Assert.Equal("1", StartDatabaseFixture.값("select count(*) from " & cls종합쇼핑몰상품정보.TBLNAME_종합쇼핑몰상품정보 & " where 상점명='시험샵' and 상품명='택배비'"))

            ' The list of 2820 behind the licence gate (5 rows at most), and each order's products.
            With 주문서
                ' The search is narrowed to this shop's sales dated today, so only the orders just
                ' imported are listed.
                .검색조건_상점명 = "시험샵" : .검색조건_거래구분 = cls전표종류.매출 : .검색조건_시작일자 = Today : .검색조건_종료일자 = Today
                .검색조건_마켓종류 = "" : .검색조건_주문상태 = "" : .검색조건_배송방법 = "" : .검색조건_검색어 = ""
                .검색조건_b전체 = True : .검색조건_b인증여부 = False : .검색조건_n최대개수 = 5
            End With
            ' The list sheet is given the column count that loadSpread fills.
            Dim list As New FarPoint.Win.Spread.FpSpread
            list.Sheets.Add(New FarPoint.Win.Spread.SheetView With {.ColumnCount = 33})
            Assert.True(주문서.loadSpread(list))
            ' orderSale.txt holds four data lines, but lines with a blank order part carry a
            ' further product of the order above, so two orders remain: S-1 and S-2, below the cap
            ' of 5.
            Assert.Equal(2, list.ActiveSheet.RowCount)
            ' Each order's market kind is the first field of its first line in orderSale.txt: 01
            ' for S-1, 02 for S-2.
            For Each 주문번호 As String In New String() {"S-1", "S-2"}
                Dim 상품 As New cls종합쇼핑몰매출주문상품("") With {.검색조건_상점명 = "시험샵", .검색조건_주문번호 = 주문번호,
                    .검색조건_마켓종류 = If(주문번호 = "S-1", "01", "02")}
                Dim items As New FarPoint.Win.Spread.FpSpread
                items.Sheets.Add(New FarPoint.Win.Spread.SheetView With {.ColumnCount = 9})
                Assert.True(상품.loadSpread(items))
                ' S-1 has P-100 and P-200 plus the 택배비 line for its 2500 배송비, so 3 rows; S-2's 배송비
                ' is blank, leaving its 2 products.
                Assert.Equal(If(주문번호 = "S-1", 3, 2), items.ActiveSheet.RowCount)
                ' Matched: the shop's products became the program's own (상품마스터) on the way.
                Assert.Equal("True", items.ActiveSheet.Cells(0, 0).Text)
            Next

            ' The shop's next call goes through as well: the import hands its connections back.
            Assert.True(주문서.importHTML(preload, products, cls전표종류.매출, "시험샵", "shopid,shoppw", "http://127.0.0.1:" & nPort,
                                       Today.ToShortDateString, Today.ToShortDateString))
            ' m_대화상자 collects the messages the program would have shown; none may appear across
            ' both imports.
            Assert.Empty(m_대화상자)
        Finally
            ' Killing the server and deleting the folder in Finally keeps the child process and
            ' the files from outliving a failed assertion.
            server.Kill()
            Directory.Delete(strShop, True)
        End Try
    End Sub

    ''' <summary>
    ''' The page is served from this process by an HttpListener that answers one request, so
    ''' loadHTML must read it over HTTP on its first try.
    ''' </summary>
    <Fact>
    Public Sub LoadHTMLFindsTheTableAfterThePagesOwnTags()
        ' A whole page, as a web server writes it: the document and body tags come before the table.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0) : listener.Start()
        ' The same free-port step as above, here for a listener inside the test process.
        Dim nPort As Integer = CType(listener.LocalEndpoint, Net.IPEndPoint).Port : listener.Stop()
        Dim http As New Net.HttpListener
        ' The prefix must end with a slash for HttpListener to accept it.
        http.Prefixes.Add("http://127.0.0.1:" & nPort & "/") : http.Start()
        ' BeginGetContext handles a single request; a second request from loadHTML would get no
        ' reply.
        http.BeginGetContext(Sub(ar)
                                 Dim c As Net.HttpListenerContext = http.EndGetContext(ar)
                                 ' The page is encoded as euc-kr, and each tag sits on its own
                                 ' line, with the html and body lines ahead of the table.
                                 Dim body As Byte() = Text.Encoding.GetEncoding("euc-kr").GetBytes(String.Join(vbLf,
                                     "<html>", "<body>", "<table>", "<tr><td>거래처코드</td></tr>", "<tr><td>C-1</td></tr>", "</table>", "</body></html>"))
                                 ' Closing the response ends the body, so the reader sees the
                                 ' whole page.
                                 c.Response.OutputStream.Write(body, 0, body.Length) : c.Response.Close()
                             End Sub, Nothing)
        Try
            Dim spread As New FarPoint.Win.Spread.FpSpread
            spread.Sheets.Add(New FarPoint.Win.Spread.SheetView)
            ' The table's first row supplies the column label, and its data row lands in sheet row
            ' 1, as the two assertions below check.
            Assert.True(New cls종합쇼핑몰매출주문서("").loadHTML(spread, "", "http://127.0.0.1:" & nPort & "/customer.php?id=shopid", "거래처"))
            Assert.Equal("거래처코드", spread.ActiveSheet.Columns(0).Label)
            Assert.Equal("C-1", spread.ActiveSheet.Cells(1, 0).Text)
            Assert.Empty(m_대화상자)
        Finally
            ' Closing the listener in Finally frees the port even when an assertion fails.
            http.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ImportLogsInWithAPasswordHoldingAnAmpersand()
        ' A separate folder, again keyed by process id, so this test's login file never meets the
        ' other import's files.
        Dim strShop As String = Path.Combine(Path.GetTempPath(), "talbenex-shoppw-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(strShop)
        Dim d As String = Today.ToString("yyyyMMdd")
        ' The shop's login as the shop list keeps it: a password with "&" in it.
        파일(strShop, "login.txt", "shopid|pw&1")
        파일(strShop, "orderSale.txt", "마켓종류|마켓주문번호|솔루션주문번호|주문일|완료일|주문자명|결제방법|상품총액|결제금액|상품분류코드|상품코드|상품명|수량|매출단가",
             "01|M-9|S-9|" & d & "|" & d & "|김철수|현금|1000|1000|000001|P-100|볼펜|1|1000")
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0) : listener.Start()
        Dim nPort As Integer = CType(listener.LocalEndpoint, Net.IPEndPoint).Port : listener.Stop()
        Dim psi As New ProcessStartInfo("mono", String.Format("""{0}"" ""{1}"" {2}", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ShopServer.exe"), strShop, nPort))
        psi.UseShellExecute = False : psi.RedirectStandardOutput = True
        ' The same server as the first test, here also holding login.txt with the id and the
        ' password split by a tab.
        Dim server As Process = Process.Start(psi)
        Try
            server.StandardOutput.ReadLine()
            Dim preload As New FarPoint.Win.Spread.FpSpread, products As New FarPoint.Win.Spread.FpSpread
            preload.Sheets.Add(New FarPoint.Win.Spread.SheetView)
            products.Sheets.Add(New FarPoint.Win.Spread.SheetView)
            ' The credentials travel as "아이디,암호"; the password's "&" must reach the server intact
            ' for the order to come back.
            Assert.True(New cls종합쇼핑몰매출주문서("").importHTML(preload, products, cls전표종류.매출, "암호샵", "shopid,pw&1", "http://127.0.0.1:" & nPort,
                                                              Today.ToShortDateString, Today.ToShortDateString))
            ' One order stored under 암호샵 shows the import logged in and took S-9.
            Assert.Equal("1", StartDatabaseFixture.값("select count(*) from " & cls종합쇼핑몰매출주문서.TBLNAME_종합쇼핑몰매출주문서 & " where 상점명='암호샵'"))
        Finally
            server.Kill()
            Directory.Delete(strShop, True)
        End Try
    End Sub

    <Fact>
    Public Sub SelectAllApproval2920_ChecksEachOrdersOwnProducts()
        ' Two paid orders of today on a matched account: D-1 (listed first, its products shown)
        ' sells a matched product, D-2 one that is not matched yet.
        Dim d As String = "'" & Today.ToString("yyyy-MM-dd") & "'"
        ' The account is matched, and each order's 결제방법 gives its bank and number as "bank
        ' number", naming this account.
        StartDatabaseFixture.execute("insert into " & cls다나와은행계좌.TBLNAME_다나와은행계좌 & " (은행명, 계좌번호, 매칭여부, 만상_은행코드, 만상_개설번호) values ('국민', '111', 'Y', '04', '01')")
        ' Only 볼펜 has a matched product row; 공책 has none, so D-2's product stays unmatched.
        StartDatabaseFixture.execute("insert into " & cls다나와상품정보.TBLNAME_다나와상품정보 & " (상품명, 상품코드, 매칭여부) values ('볼펜', 'P-100', 'Y')")
        ' D-2 is inserted before D-1, yet D-1 is expected in row 0, so the list's order does not
        ' follow insertion.
        For Each 주문 As String() In {New String() {"D-2", "공책"}, New String() {"D-1", "볼펜"}}
            StartDatabaseFixture.execute("insert into " & cls다나와매출주문서.TBLNAME_다나와매출주문서 & " (주문번호, 주문일자, 주문가격, 주문상태, 결제방법, 입금일자) values ('" & 주문(0) & "', " & d & ", 1000, '입금확인', '국민 111', " & d & ")")
            StartDatabaseFixture.execute("insert into " & cls다나와매출주문상품.TBLNAME_다나와매출주문상품 & " (주문번호, 상품명, 수량, 단가, 금액) values ('" & 주문(0) & "', '" & 주문(1) & "', 1, 1000, 1000)")
        Next
        권한("2920")
        Dim f As New OrderSalesForm
        ' The form is shown and then given time to load its list before the cells are read.
        f.Show() : 대기()
        With f.spread매출주문서.ActiveSheet
            Assert.Equal("D-1", .Cells(0, 1).Text)
            ' 전체승인 ticks D-1 and stops at D-2, whose own product is not matched.
            f.chk전체승인.Checked = True
            ' Column 25 carries the approval mark: Y for D-1, anything else for D-2.
            Assert.Equal("Y", .Cells(0, 25).Text)
            Assert.NotEqual("Y", .Cells(1, 25).Text)
        End With
        f.Close()
    End Sub

    <Fact>
    Public Sub WithdrawAndCancel2920_RemovesTheOrdersOwnSlip()
        ' Slips written directly: a paid order of yesterday, approved in one batch, then cancelled
        ' (the cancel tick withdraws its approval) in the next.
        Dim n방법 As Integer = g_작업환경.다나와매출관리_승인처리방법
        ' With slips written directly, approving the order creates a 전표 row that the query below
        ' can read.
        g_작업환경.다나와매출관리_승인처리방법 = cls작업환경.연동몰승인처리방법_전표에직접등록
        ' The work date is set to yesterday, the day of D-3's order and payment, and reset to
        ' today in Finally.
        g_작업환경.set작업일자(Today.AddDays(-1))
        Dim d As String = "'" & Today.AddDays(-1).ToString("yyyy-MM-dd") & "'"
        ' A separate account, 222, so D-3's 결제방법 matches this row only.
        StartDatabaseFixture.execute("insert into " & cls다나와은행계좌.TBLNAME_다나와은행계좌 & " (은행명, 계좌번호, 매칭여부, 만상_은행코드, 만상_개설번호) values ('국민', '222', 'Y', '04', '02')")
        StartDatabaseFixture.execute("insert into " & cls다나와상품정보.TBLNAME_다나와상품정보 & " (상품명, 상품코드, 매칭여부) values ('연필', 'P-300', 'Y')")
        StartDatabaseFixture.execute("insert into " & cls다나와매출주문서.TBLNAME_다나와매출주문서 & " (주문번호, 주문일자, 주문가격, 주문상태, 결제방법, 입금일자) values ('D-3', " & d & ", 1000, '입금확인', '국민 222', " & d & ")")
        StartDatabaseFixture.execute("insert into " & cls다나와매출주문상품.TBLNAME_다나와매출주문상품 & " (주문번호, 상품명, 수량, 단가, 금액) values ('D-3', '연필', 1, 1000, 1000)")
        ' The query reads the 폐기여부 of the slip dated yesterday; 값 returns one value, so one slip
        ' is expected for that day.
        Dim 전표 As String = "select 폐기여부 from " & cls전표.TBLNAME_전표 & " where 거래일자=" & d
        권한("2920")
        Dim f As New OrderSalesForm
        Try
            f.Show() : 대기()
            ' Ticking 전체승인 and running the batch approves D-3; an N 폐기여부 shows its slip was
            ' written and is live.
            f.chk전체승인.Checked = True
            호출(f, "process일괄처리")
            Assert.Equal("N", StartDatabaseFixture.값(전표))
            ' Setting the tick cell's Formula to "True" marks the cancel column, and process승인취소
            ' is called with that row and column, as a click on the cell would.
            f.spread매출주문서.ActiveSheet.Cells(0, 11).Formula = "True"
            호출(f, "process승인취소", 0, 11)
            호출(f, "process일괄처리")
            ' Its own slip is voided.
            Assert.Equal("Y", StartDatabaseFixture.값(전표))
            ' After the second batch, 승인여부 is back to N and 취소여부 is Y.
            Assert.Equal("N/Y", StartDatabaseFixture.값("select concat(승인여부, '/', 취소여부) from " & cls다나와매출주문서.TBLNAME_다나와매출주문서 & " where 주문번호='D-3'"))
        Finally
            ' Closing the form and restoring both settings in Finally keeps the shared state
            ' unchanged for later tests.
            f.Close()
            g_작업환경.다나와매출관리_승인처리방법 = n방법
            g_작업환경.set작업일자(Today)
        End Try
    End Sub

    <Fact>
    Public Sub GmarketLoadHTML_KeepsTheCellThatOpensOnACellsContinuationLine()
        ' The first cell of the order runs on to the next line, where the second cell opens.
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "g마켓주문-" & Process.GetCurrentProcess().Id & ".html")
        ' The first data cell opens with "G-" and ends on the next line, which holds "1" and then
        ' opens the second cell; the expected text "G-1" joins the two parts with nothing between
        ' them.
        File.WriteAllLines(strFile, {"<table>", "<tr><td>주문번호</td><td>상품명</td></tr>", "<tr><td>G-", "1<td>볼펜</td></tr>", "</table>"})
        Try
            Dim spread As New FarPoint.Win.Spread.FpSpread
            spread.Sheets.Add(New FarPoint.Win.Spread.SheetView With {.ColumnCount = 2})
            ' loadHTML reads the file from disk; the header row takes sheet row 0 and the order
            ' row row 1.
            Assert.True(New clsG마켓매출주문서("").loadHTML(spread, strFile))
            Assert.Equal("G-1", spread.ActiveSheet.Cells(1, 0).Text)
            Assert.Equal("볼펜", spread.ActiveSheet.Cells(1, 1).Text)
        Finally
            File.Delete(strFile)
        End Try
    End Sub

    <Fact>
    Public Sub DanawaImportExcel_TakesAnOrderNotPaidYet()
        ' A 다나와 order sheet whose one order has no 입금일자 yet.
        Dim 제목 As String() = {"주문번호", "주문일자", "주문자", "입금자명", "아이디", "결제방법", "주문가격", "입금일자", "주문상태", "배송방법",
            "주문자이메일", "주문자전화", "주문자핸드폰", "수령인성명", "수령인전화", "수령인핸드폰", "우편번호", "수령인주소", "배송시요청사항", "메모사항"}
        ' 입금일자 is left empty, and the import must store it as null rather than reject the order.
        Dim 행 As String() = {"D-48", Today.ToString("yyyy-MM-dd"), "김철수", "김철수", "kim01", "국민 333", "1000", "", "입금대기", "택배",
            "", "", "", "김철수", "", "", "", "", "", ""}
        ' The sheet is named like the file, and the file name carries no process id.
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "다나와주문48.xls")
        Dim spread As New FarPoint.Win.Spread.FpSpread
        spread.Sheets.Add(New FarPoint.Win.Spread.SheetView With {.SheetName = "다나와주문48", .ColumnCount = 제목.Length, .RowCount = 2})
        For c As Integer = 0 To 제목.Length - 1
            spread.ActiveSheet.Cells(0, c).Text = 제목(c)
            spread.ActiveSheet.Cells(1, c).Text = 행(c)
        Next
        ' SaveExcel writes the sheet as an xls file for importExcel to read back.
        spread.SaveExcel(strFile)
        ' On failure, the messages the import recorded are joined into the assertion text.
        Assert.True(New cls다나와매출주문서("").importExcel(strFile), String.Join(" | ", m_대화상자.ToArray()))
        Assert.Equal("1", StartDatabaseFixture.값("select count(*) from " & cls다나와매출주문서.TBLNAME_다나와매출주문서 & " where 주문번호='D-48' and 입금일자 is null"))
    End Sub

    <Fact>
    Public Sub HubmecaOrderLines_TwoLinesWithoutAProductCodeAreBothKept()
        ' The order line has an empty product code, and the second write below keeps the same
        ' order number and code, changing only the name.
        Dim 상품 As New cls허브메카주문상품("") With {.자료종류 = "01", .주문번호 = "H-50", .상품코드 = "", .상품명 = "요금제A"}
        Assert.True(상품.write레코드(DatabaseManager.cls기록종류.추가))
        상품.상품명 = "요금제B"
        ' The second insert must succeed, so two lines sharing an empty code are kept apart by
        ' their names.
        Assert.True(상품.write레코드(DatabaseManager.cls기록종류.추가), String.Join(" | ", m_대화상자.ToArray()))
        Assert.Equal("2", StartDatabaseFixture.값("select count(*) from " & cls허브메카주문상품.TBLNAME_허브메카주문상품 & " where 주문번호='H-50'"))
    End Sub

    <Fact>
    Public Sub ShopCategories_TwoCategoriesWithoutACodeAreBothKept()
        ' Each shop's category table: two categories of one shop without a code, told apart by name.
        Dim 종합 As New cls종합쇼핑몰상품분류("") With {.상점명 = "분류샵", .분류명 = "문구"}
        ' Only this class sets 분류코드 explicitly; the first class never sets it, and the third has
        ' no shop name, so its rows are counted by an empty 분류코드.
        Dim 디어몰 As New cls디어몰상품분류("") With {.상점명 = "분류샵", .분류코드 = "", .분류명 = "문구"}
        Dim 허브메카 As New cls허브메카상품분류("") With {.분류명 = "문구"}
        ' And, not AndAlso, so all three writes run even when an earlier one returns False.
        Assert.True(종합.write레코드(DatabaseManager.cls기록종류.추가) And 디어몰.write레코드(DatabaseManager.cls기록종류.추가) And 허브메카.write레코드(DatabaseManager.cls기록종류.추가))
        종합.분류명 = "완구" : 디어몰.분류명 = "완구" : 허브메카.분류명 = "완구"
        ' Each class is asserted on its own, so a failure shows which table refused the second
        ' nameless-code category.
        Assert.True(종합.write레코드(DatabaseManager.cls기록종류.추가), String.Join(" | ", m_대화상자.ToArray()))
        Assert.True(디어몰.write레코드(DatabaseManager.cls기록종류.추가), String.Join(" | ", m_대화상자.ToArray()))
        Assert.True(허브메카.write레코드(DatabaseManager.cls기록종류.추가), String.Join(" | ", m_대화상자.ToArray()))
        Assert.Equal("2", StartDatabaseFixture.값("select count(*) from " & cls종합쇼핑몰상품분류.TBLNAME_종합쇼핑몰상품분류 & " where 상점명='분류샵'"))
        Assert.Equal("2", StartDatabaseFixture.값("select count(*) from " & cls디어몰상품분류.TBLNAME_디어몰상품분류 & " where 상점명='분류샵'"))
        Assert.Equal("2", StartDatabaseFixture.값("select count(*) from " & cls허브메카상품분류.TBLNAME_허브메카상품분류 & " where 분류코드=''"))
    End Sub

    <Fact>
    Public Sub GmarketOrder_IsSavedWithoutAShippingDate()
        ' The table is created first, since this test may be the first to touch it; no 배송일자 is
        ' set, so that column should stay null.
        clsG마켓매출주문서.createDB테이블("")
        Dim 주문서 As New clsG마켓매출주문서("") With {.주문번호 = "G-66", .주문일자 = Today}
        Assert.True(주문서.write레코드(DatabaseManager.cls기록종류.추가), String.Join(" | ", m_대화상자.ToArray()))
        Assert.Equal("1", StartDatabaseFixture.값("select count(*) from " & clsG마켓매출주문서.TBLNAME_G마켓매출주문서 & " where 주문번호='G-66' and 배송일자 is null"))
    End Sub

    <Fact>
    Public Sub OpenMarketUserImport_EachLineOfAnOrderTakesItsOwnAmount()
        ' An order of two rows: the second carries no order number, only its product and amount.
        Dim 행 As String()() = {New String() {"거래처명", "주문번호", "거래일자", "상품명", "수량", "매출금액"},
            New String() {"김철수", "O-69", Today.ToString("yyyy-MM-dd"), "볼펜", "1", "10000"},
            New String() {"", "", "", "공책", "1", "5000"}}
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "오픈마켓사용자69.xls")
        Dim spread As New FarPoint.Win.Spread.FpSpread
        ' Three rows: the labels, the order with its number, and a second line that carries only a
        ' product and its amount.
        spread.Sheets.Add(New FarPoint.Win.Spread.SheetView With {.ColumnCount = 6, .RowCount = 3})
        For r As Integer = 0 To 2
            For c As Integer = 0 To 5
                spread.ActiveSheet.Cells(r, c).Text = 행(r)(c)
            Next
        Next
        spread.SaveExcel(strFile)
        ' The import is handed a status bar with one panel, a new form and an empty spread, in
        ' place of the screen's own.
        Dim sb As New StatusBar : sb.Panels.Add("")
        Dim 주문서 As New cls오픈마켓매출주문서("") With {.오픈마켓번호 = cls오픈마켓종류.오픈마켓사용자}
        Assert.True(주문서.importHTML_오픈마켓사용자(New Form, sb, New FarPoint.Win.Spread.FpSpread, strFile, False, Today))
        ' 10000 + 5000 = 15000: the sum over O-69 counts the second line only if it was stored
        ' under O-69 with its own 5000.
        Assert.Equal("15000", StartDatabaseFixture.값("select cast(sum(합계금액) as signed) from " & cls오픈마켓매출주문상품.TBLNAME_오픈마켓매출주문상품 & " where 주문번호='O-69'"))
    End Sub

    ''' <summary>A G마켓 order sheet of the rows given, as clsG마켓매출주문서.importExcel reads it.</summary>
    Private Shared Function G마켓주문시트(ByVal 이름 As String, ParamArray 행 As String()()) As String
        ' All four tables are created first, so the import finds them whichever test runs first.
        clsG마켓매출주문서.createDB테이블("") : clsG마켓매출주문상품.createDB테이블("") : clsG마켓상품정보.createDB테이블("") : clsG마켓은행계좌.createDB테이블("")
        Dim 제목 As String() = {"주문번호", "주문일자", "주문자명", "입금자명", "주문자아이디", "결제방법", "결제금액", "입금일자", "주문상태", "배송방법",
            "주문자이메일", "주문자전화", "주문자핸드폰", "수령인성명", "수령인전화", "수령인핸드폰", "우편번호", "수령인주소", "주문자메모", "배송메모"}
        Dim strFile As String = Path.Combine(Path.GetTempPath(), 이름 & ".xls")
        Dim spread As New FarPoint.Win.Spread.FpSpread
        ' One row more than the data rows, for the label row.
        spread.Sheets.Add(New FarPoint.Win.Spread.SheetView With {.SheetName = 이름, .ColumnCount = 제목.Length, .RowCount = 행.Length + 1})
        For c As Integer = 0 To 제목.Length - 1
            spread.ActiveSheet.Cells(0, c).Text = 제목(c)
            For r As Integer = 0 To 행.Length - 1
                ' A row shorter than the labels leaves the rest blank; G-82's row has seven
                ' values, so 입금일자 and the columns after it stay empty.
                If c < 행(r).Length Then spread.ActiveSheet.Cells(r + 1, c).Text = 행(r)(c)
            Next
        Next
        spread.SaveExcel(strFile)
        Return strFile
    End Function

    <Fact>
    Public Sub GmarketImportExcel_ProductLineTakesItsOwnQuantityAndPrice()
        ' The order, then its product line, whose 입금자명, 결제금액, 주문자아이디 and 배송방법 hold the
        ' product, its quantity, unit price and amount.
        Dim strFile As String = G마켓주문시트("G마켓주문81",
            New String() {"G-81", Today.ToString("yyyy-MM-dd"), "김철수", "김철수", "kim01", "국민 811", "2000", "", "입금대기", "택배"},
            New String() {"G-81", Today.ToString("yyyy-MM-dd"), "(주문 상품)", "볼펜", "1000", "", "2", "", "", "2000"})
        ' The product line's 주문자명 is "(주문 상품)", and its 입금자명 holds 볼펜, 결제금액 2, 주문자아이디 1000 and
        ' 배송방법 2000.
        Assert.True(New clsG마켓매출주문서("").importExcel(strFile), String.Join(" | ", m_대화상자.ToArray()))
        ' Traced from the second row: quantity 2 from 결제금액, unit price 1000 from 주문자아이디, amount
        ' 2000 from 배송방법, giving "2/1000/2000".
        Assert.Equal("2/1000/2000", StartDatabaseFixture.값("select concat(cast(수량 as signed), '/', cast(단가 as signed), '/', cast(금액 as signed)) from " & clsG마켓매출주문상품.TBLNAME_G마켓매출주문상품 & " where 주문번호='G-81' and 상품명='볼펜'"))
    End Sub

    <Fact>
    Public Sub GmarketImportExcel_ARowWithoutAnOrderDateIsNotReportedAsImported()
        Dim strFile As String = G마켓주문시트("G마켓주문82", New String() {"G-82", "", "김철수", "김철수", "kim01", "국민 821", "2000"})
        ' importExcel returns False for the row missing its 주문일자, and no order G-82 is stored.
        Assert.False(New clsG마켓매출주문서("").importExcel(strFile))
        Assert.Equal("0", StartDatabaseFixture.값("select count(*) from " & clsG마켓매출주문서.TBLNAME_G마켓매출주문서 & " where 주문번호='G-82'"))
    End Sub

    <Fact>
    Public Sub DanawaImportHTML_AnOrderPaidOtherwiseKeepsNoEarlierBankAccount()
        ' The new 다나와 list: D-85a paid into a bank account, then D-85b paid by phone.
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "다나와주문85-" & Process.GetCurrentProcess().Id & ".html")
        Dim d As String = Today.ToString("yyyy-MM-dd")
        ' The file is written in the system's default encoding, with D-85a's 입금계좌 in the form
        ' "[bank]number(name)".
        File.WriteAllLines(strFile, {"<table>",
            "<tr><td>주문키</td><td>주문일시</td><td>결제일시</td><td>결제종류</td><td>입금계좌</td><td>주문자명</td><td>주문상품명</td><td>단가</td><td>구매갯수</td></tr>",
            "<tr><td>D-85a</td><td>" & d & "</td><td>" & d & "</td><td>무통장입금</td><td>[국민]851-85(다나와)</td><td>김철수</td><td>볼펜</td><td>1000</td><td>1</td></tr>",
            "<tr><td>D-85b</td><td>" & d & "</td><td>" & d & "</td><td>휴대폰결제</td><td></td><td>이영희</td><td>공책</td><td>2000</td><td>1</td></tr>",
            "</table>"}, Text.Encoding.Default)
        Try
            Dim spread As New FarPoint.Win.Spread.FpSpread
            spread.Sheets.Add(New FarPoint.Win.Spread.SheetView With {.ColumnCount = 9})
            Assert.True(New cls다나와매출주문서("").importHTML(spread, strFile), String.Join(" | ", m_대화상자.ToArray()))
            ' Wrapping 결제방법 in brackets shows an empty value as "[]" and makes stray spaces
            ' visible.
            Dim str결제방법 As String = "select concat('[', 결제방법, ']') from " & cls다나와매출주문서.TBLNAME_다나와매출주문서 & " where 주문번호="
            ' From "[국민]851-85(다나와)" the bracketed bank and the number are kept, joined by a
            ' space, and the part in parentheses is dropped.
            Assert.Equal("[국민 851-85]", StartDatabaseFixture.값(str결제방법 & "'D-85a'"))
            ' D-85b has no 입금계좌, so its 결제방법 must be empty rather than D-85a's account carried
            ' over.
            Assert.Equal("[]", StartDatabaseFixture.값(str결제방법 & "'D-85b'"))
        Finally
            File.Delete(strFile)
        End Try
    End Sub

    ''' <summary>An open-market (G마켓) order sheet of one order, as cls오픈마켓매출주문서.importExcel reads it.</summary>
    Private Shared Function 오픈마켓주문시트(ByVal 이름 As String, ByVal 주문번호 As String, ByVal 배송일 As String) As String
        Dim 제목 As String() = {"주문번호", "체결번호", "체결일", "주문금액", "구매자명", "구매자연락처1", "구매자연락처2", "수취인명", "수취인연락처1", "수취인연락처2",
            "배송지우편번호", "배송지", "입금예정자", "주문자아이디", "결제카드계좌", "세금계산서요청여부", "배송비형태", "배송상태", "배송일", "택배사", "송장번호", "G마켓메모", "구매자메모"}
        ' The row has 19 values against 23 labels; 배송일 is the last given, and 택배사 onward stay
        ' blank.
        Dim 행 As String() = {주문번호, 주문번호, Today.ToString("yyyy-MM-dd"), "11000", "김철수", "", "", "김철수", "", "", "", "", "김철수", "kim01", "국민 100", "N", "선불", "", 배송일}
        Dim strFile As String = Path.Combine(Path.GetTempPath(), 이름 & ".xls")
        Dim spread As New FarPoint.Win.Spread.FpSpread
        spread.Sheets.Add(New FarPoint.Win.Spread.SheetView With {.SheetName = 이름, .ColumnCount = 제목.Length, .RowCount = 2})
        For c As Integer = 0 To 제목.Length - 1
            spread.ActiveSheet.Cells(0, c).Text = 제목(c)
            If c < 행.Length Then spread.ActiveSheet.Cells(1, c).Text = 행(c)
        Next
        spread.SaveExcel(strFile)
        Return strFile
    End Function

    <Fact>
    Public Sub OpenMarketImportExcel_PricesWithoutVATKeepTheWholeAmountAsSupply()
        Dim strFile As String = 오픈마켓주문시트("오픈마켓주문86", "O-86", Today.ToString("yyyy-MM-dd"))
        ' With the two flags False, the whole 11000 is kept as 공급가액, 세액 is 0 and 부가세포함여부 is N.
        Assert.True(New cls오픈마켓매출주문서("").importExcel(strFile, False, False), String.Join(" | ", m_대화상자.ToArray()))
        Assert.Equal("11000/0/N", StartDatabaseFixture.값("select concat(cast(공급가액 as signed), '/', cast(세액 as signed), '/', 부가세포함여부) from " & cls오픈마켓매출주문상품.TBLNAME_오픈마켓매출주문상품 & " where 주문번호='O-86'"))
    End Sub

    <Fact>
    Public Sub OpenMarketImportExcel_TakesAnOrderNotShippedYet()
        ' An empty 배송일 must become a null 배송일자 rather than stop the import.
        Dim strFile As String = 오픈마켓주문시트("오픈마켓주문87", "O-87", "")
        Assert.True(New cls오픈마켓매출주문서("").importExcel(strFile), String.Join(" | ", m_대화상자.ToArray()))
        Assert.Equal("1", StartDatabaseFixture.값("select count(*) from " & cls오픈마켓매출주문서.TBLNAME_오픈마켓매출주문서 & " where 주문번호='O-87' and 배송일자 is null"))
    End Sub

    ''' <summary>A file of the shop's folder: tab-separated ("|" here), the first line the column labels.</summary>
    Private Shared Sub 파일(ByVal strShop As String, ByVal name As String, ParamArray lines As String())
        ' Each "|" becomes a tab, so the readable lines above turn into the tab-separated files
        ' the server reads; WriteAllLines without an encoding writes UTF-8.
        File.WriteAllLines(Path.Combine(strShop, name), lines.Select(Function(l) l.Replace("|", vbTab)))
    End Sub
End Class
