Imports System.Reflection

''' <summary>
''' 2030's 입금 box in its SingleSelect grid, 2720's card number, the approval settings of
''' 오픈마켓/허브메카 that fill 2010, and 국세청 전송 of an issued e-tax invoice; each against a company
''' database of its own (ScreenDatabaseFixture: bank 04).
''' </summary>
Public Class BatchesAndEtaxTests
    Implements IClassFixture(Of ScreenDatabaseFixture)

    Public Sub New(ByVal fixture As ScreenDatabaseFixture)
        ' Runs before each test: Korean culture, a login, today's work date and the 2030 and 2100
        ' screen rights; tests that need other screens grant those themselves.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
        Assert.True(New frmLogin().login("tester", "pw"))
        g_작업환경.set작업일자(Today)
        LoggedInScreenTests.권한("2030")
        LoggedInScreenTests.권한("2100")
    End Sub

#Region "helpers"
    ''' <summary>Answers every message box with Yes and closes the program's error dialogs, keeping their text.</summary>
    Private Shared Function 대화상자응답(ByVal 기록 As List(Of String)) As EventHandler
        ' A copy of OpenForms is walked because closing forms changes that collection; hidden
        ' forms are skipped, and forms of any other type are left open.
        Return Sub(s As Object, e As EventArgs)
                   For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
                       If Not f.Visible Then Continue For
                       ' A MessageDialog's text is recorded and the dialog closed, and nothing is
                       ' answered.
                       If TypeOf f Is MessageDialog Then
                           기록.Add(CType(f, MessageDialog).m_strMsg) : f.Close()
                       ElseIf f.GetType().Name = "MessageBoxForm" Then
                           기록.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                           ' A MessageBoxForm's private msgbox_text is read by reflection before
                           ' it is answered Yes, so the test can assert on questions as well as
                           ' errors.
                           f.DialogResult = DialogResult.Yes : f.Close()
                       End If
                   Next
               End Sub
    End Function

    Private Shared Sub 호출(ByVal obj As Object, ByVal name As String, ParamArray args As Object())
        ' Finds public or non-public instance methods by name; GetMethod throws if the name is
        ' overloaded and returns Nothing if it is missing, and any exception from the method
        ' arrives wrapped in a TargetInvocationException.
        obj.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(obj, args)
    End Sub

    ''' <summary>The client of a sale, as the order screens add one.</summary>
    Private Shared Sub 거래처(ByVal str코드 As String, ByVal str사업자번호 As String)
        ' initAll first, then code, name and 상호 all set to the one string.
        Dim c As New cls거래처마스터("")
        c.initAll()
        c.거래처코드 = str코드 : c.거래처명 = str코드 : c.상호 = str코드 : c.사업자번호 = str사업자번호
        Assert.True(c.write거래처마스터레코드(c, DatabaseManager.cls작업종류.추가, False))
    End Sub

    ''' <summary>A sale voucher posted with its related records, as the voucher screens post one.</summary>
    Private Shared Function 매출전표(ByVal str거래처 As String, ByVal d합계 As Double, ByVal str카드번호 As String) As cls전표
        ' The total is split at 10 %: 16,500 gives 공급가액 of about 15,000 and 부가세 of about 1,500,
        ' and 11,000 gives about 10,000 and 1,000.
        Dim 전표 As New cls전표("") With {.거래일자 = Today, .전표종류 = cls전표종류.매출, .전표종류명 = cls전표종류명.매출,
            .전표보조종류 = "1", .계정코드 = "매출", .거래처코드 = str거래처, .공급가액 = d합계 / 1.1, .부가세 = d합계 - d합계 / 1.1,
            .합계금액 = d합계, .적요 = "매출", .폐기여부 = "N", .부가세율 = 10}
        ' An empty card number makes a cash sale; otherwise the whole total is paid by card, kind
        ' "2", at a 2.5 % fee.
        If str카드번호 = "" Then
            전표.현금금액 = d합계
        Else
            전표.카드금액 = d합계 : 전표.카드구분 = "2" : 전표.카드번호 = str카드번호 : 전표.카드수수료율 = 2.5
        End If
        Assert.True(전표.write전표레코드("", 전표, DatabaseManager.cls기록종류.추가))
        ' The related records are written after the voucher and from it, as the voucher screens
        ' do, so the batch screens find a complete sale.
        Assert.True(New cls자동분개().전표관련자료기록("", 전표))
        Return 전표
    End Function
#End Region

    <Fact>
    Public Sub CardReceiptBatch2030_TicksTheSaleInItsSelectGridAndPostsTheDeposit()
        ' The bank account and the sales card paid into it, then a card sale of 16,500 (fee 2.5 %: 412.5).
        Dim 계좌 As New cls은행계좌("") With {.은행코드 = "04", .예금종류 = "1", .계좌번호 = "111-222-333", .계좌명 = "주거래",
                                             .예금주 = "", .전화번호 = "", .비고 = "", .폐기여부 = "N"}
        ' get신규개설번호 returns the next number through n; Format makes it two digits, so 1 becomes
        ' "01".
        Dim n As Integer
        계좌.get신규개설번호(계좌.은행코드, n)
        계좌.개설번호 = Format(n, "00")
        Assert.True(계좌.write은행계좌레코드("", 계좌, DatabaseManager.cls기록종류.추가))
        ' 거래은행코드 04 and the account's 개설번호 link the card to the account it pays into.
        Dim 카드 As New cls신용카드("") With {.카드구분 = "2", .카드번호 = "9400-1111", .카드명 = "국민카드", .카드소유자 = "",
            .거래은행코드 = "04", .거래개설번호 = 계좌.개설번호, .카드수수료율 = 2.5, .승인전화번호 = "", .가맹점번호 = "", .비고 = "", .폐기여부 = "N"}
        Assert.True(카드.write신용카드레코드(카드, DatabaseManager.cls기록종류.추가))
        거래처("카드고객", "")
        매출전표("카드고객", 16500, "9400-1111")

        ' The handler is attached before frmMain is created, so dialogs raised while the screen
        ' launches are already answered.
        Dim 기록 As New List(Of String)
        Dim 응답 As EventHandler = 대화상자응답(기록)
        AddHandler Application.Idle, 응답
        Dim frm As New frmMain
        Try
            frm.launch화면("2030")
            Dim spread As FarPoint.Win.Spread.FpSpread = Dialog2030.spread카드매출리스트
            Dim list As FarPoint.Win.Spread.SheetView = spread.ActiveSheet
            Assert.Equal(FarPoint.Win.Spread.OperationMode.SingleSelect, list.OperationMode)
            ' One row: the single card sale written above.
            Assert.Equal(1, list.RowCount)
            Dim col As Integer = CardReceiptBatchForm.COL_LIST.입금여부

            ' The user clicks the 입금 box of the row; typing into the grid stays off in this mode.
            Dim grid As DataGridView = spread.Controls.OfType(Of DataGridView)().First()
            ' The inner DataGridView's protected OnCellMouseClick is invoked with column col and
            ' row 0, as a left click on the 입금 box.
            grid.GetType().GetMethod("OnCellMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid,
                New Object() {New DataGridViewCellMouseEventArgs(col, 0, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))})
            Assert.Equal("True", list.Cells(0, col).Text)
            ' 16,500 less the 2.5 % fee of 412.5 is 16,087.5, shown as "16,087".
            Assert.Equal("16,087", list.Cells(0, CardReceiptBatchForm.COL_LIST.입금예정액).Text)
            list.SetActiveCell(0, CardReceiptBatchForm.COL_LIST.거래금액)
            spread.StartCellEditing(Nothing, False)
            ' Starting to edit the amount cell leaves EditMode off, so in SingleSelect mode the
            ' click is the only way to change a row.
            Assert.False(spread.EditMode)

            호출(Dialog2030, "process일괄처리")
            ' The deposit voucher (전표종류 '1') takes 16,087 and the fee is stored as 413; together
            ' they make the full 16,500.
            Assert.Equal("16087.0000", StartDatabaseFixture.값("select 은행금액 from " & cls전표.TBLNAME_전표 & " where 전표종류='1' and 카드번호='9400-1111'"))
            Assert.Equal("413.0000", StartDatabaseFixture.값("select 카드수수료 from " & cls전표.TBLNAME_전표 & " where 전표종류='1' and 카드번호='9400-1111'"))
            Dialog2030.Close()
        Finally
            RemoveHandler Application.Idle, 응답
            ' Disposed in Finally so a failed assert does not leave the main form alive for later
            ' tests.
            frm.Dispose()
        End Try
        ' Checked after the handler is gone: the batch never reported that nothing was selected,
        ' so the click counted as a selection.
        Assert.DoesNotContain("처리할 자료가 선택되지 않았습니다", 기록)
    End Sub

    <Fact>
    Public Sub OpenMarketOrder2720_KeepsTheWholeCardNumberOnSaleAndPurchase()
        ' The order as 2720's approval has it after matching its card (cls오픈마켓신용카드).
        Dim 주문 As New cls오픈마켓매출주문서("") With {.오픈마켓번호 = cls오픈마켓종류.사용자, .주문번호 = "A-1001", .주문자명 = "홍길동",
            .주문자아이디 = "", .주문자전화번호 = "", .결제방법 = cls오픈마켓_결제방법.신용카드, .결제금액 = 41800, .주문금액 = 41800,
            .만상_카드구분 = "2", .만상_카드번호 = "9400-1111", .승인일자 = Today, .주문일자 = Today}
        ' assignToSale copies the matched card onto the sale; the number must arrive whole, dash
        ' included.
        Dim sale As New clsSale("")
        주문.assignToSale(sale)
        Assert.Equal("9400-1111", sale.card_code)

        주문.오픈마켓번호 = cls오픈마켓종류.사용자_매입
        ' The same order switched to 사용자_매입 fills a purchase, which must keep the same full
        ' number.
        Dim buy As New clsBuy("")
        주문.assignToBuy(buy)
        Assert.Equal("9400-1111", buy.card_code)
    End Sub

    <Fact>
    Public Sub OpenMarketOrder2720_LinesKeepTheirNetAmount()
        ' A 사용자 order line, 키보드 3 x 10,000 + VAT, in 2720's item grid as it loads there.
        Dim 상품 As New cls오픈마켓매출주문상품("") With {.오픈마켓번호 = cls오픈마켓종류.사용자_매입, .주문번호 = "C-1", .상품번호 = "",
            .상품명 = "키보드", .수량 = 3, .단가 = 10000, .공급가액 = 30000, .세액 = 3000, .합계금액 = 33000, .부가세포함여부 = "N",
            .검색조건_오픈마켓번호 = cls오픈마켓종류.사용자_매입, .검색조건_주문번호 = "C-1"}
        ' The line is written and then loaded into the form's item grid; the form is never shown.
        Assert.True(상품.write레코드(DatabaseManager.cls기록종류.추가))
        Dim f As New OpenMarketSalesForm
        Assert.True(상품.loadSpread(f.spread매출상품))
        ' The purchase line and the sale line that the approval writes from it: 30,000 / 3,000.
        For Each 종류 As String In {"get매입품목정보", "get매출품목정보"}
            ' Each private method fills the item passed to it from grid row 0; the args array is
            ' handed to Invoke, so the filled item is read back through args(0).
            Dim item As Object = If(종류 = "get매입품목정보", CObj(New clsBuyItem("")), New clsSaleItem(""))
            Dim args As Object() = {item, 0}
            Assert.True(CBool(f.GetType().GetMethod(종류, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, args)))
            ' 3 x 10,000 gives 30,000 and 10 % of it gives 3,000; both lines must keep these net
            ' amounts rather than the 33,000 total.
            Assert.Equal(30000D, CDec(args(0).amt))
            Assert.Equal(3000D, CDec(args(0).vat))
        Next
        f.Dispose()
    End Sub

    <Fact>
    Public Sub OpenMarketImport2720_TakesATransactionDateWrittenWithDots()
        ' A 사용자 sheet whose 거래일자 is typed year.month.day, as many sheets have it.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "점날짜주문.xls")
        Dim 제목 As String() = {"주문번호", "거래일자", "거래처명", "결제카드계좌", "결제금액", "상품명", "수량", "단가", "합계금액"}
        Dim 값 As String() = {"D-1", "2024.03.05", "홍길동", "", "11000", "볼펜", "1", "11000", "11000"}
        Dim spread As New FarPoint.Win.Spread.FpSpread
        spread.Sheets.Add(New FarPoint.Win.Spread.SheetView With {.SheetName = "점날짜주문", .ColumnCount = 제목.Length, .RowCount = 2})
        For c As Integer = 0 To 제목.Length - 1
            spread.ActiveSheet.Cells(0, c).Text = 제목(c)
            spread.ActiveSheet.Cells(1, c).Text = 값(c)
        Next
        spread.SaveExcel(path)
        Dim 주문 As New cls오픈마켓매출주문서("") With {.오픈마켓번호 = cls오픈마켓종류.사용자}
        ' A throwaway form and a status bar with one panel are passed to the import, and Using
        ' disposes them afterwards.
        Using dlg As New Form, sb As New StatusBar
            sb.Panels.Add("")
            Assert.True(주문.importHTML_사용자(dlg, sb, New FarPoint.Win.Spread.FpSpread, path, False, Today))
        End Using
        ' 배송일자 is read back as a date; 2024-03-05 shows the dotted text was read as year, month,
        ' day.
        Assert.Equal("2024-03-05", CDate(StartDatabaseFixture.값("select 배송일자 from " & cls오픈마켓매출주문서.TBLNAME_오픈마켓매출주문서 & " where 주문번호='D-1'")).ToString("yyyy-MM-dd"))
    End Sub

    ''' <summary>Saves a sheet of the title row and the given rows as NAME.xls in the temporary folder, as a market exports it.</summary>
    Private Shared Function 시트저장(ByVal name As String, ByVal 제목 As String(), ParamArray 행 As String()()) As String
        ' The file name is fixed per name, so calling again with the same name overwrites the
        ' earlier sheet.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), name & ".xls")
        Dim spread As New FarPoint.Win.Spread.FpSpread
        ' One row more than the data rows, for the title row; each row array needs at least as
        ' many entries as there are titles.
        spread.Sheets.Add(New FarPoint.Win.Spread.SheetView With {.SheetName = name, .ColumnCount = 제목.Length, .RowCount = 행.Length + 1})
        For c As Integer = 0 To 제목.Length - 1
            spread.ActiveSheet.Cells(0, c).Text = 제목(c)
            For r As Integer = 0 To 행.Length - 1
                spread.ActiveSheet.Cells(r + 1, c).Text = 행(r)(c)
            Next
        Next
        spread.SaveExcel(path)
        Return path
    End Function

    <Fact>
    Public Sub OpenMarketImport2720_KeepsEveryProductOfAPlayautoOrder()
        ' A 플레이오토 sheet with one prepaid G마켓 order of two products on two rows.
        Dim 제목 As String() = {"주문고유번호", "결제일", "사이트", "사이트주문번호", "상품명", "수량", "공급가", "판매가", "착불", "배송료"}
        ' Both rows share 사이트주문번호 P-1, so the import sees one order with two products and a
        ' prepaid 2,500 freight.
        Dim path As String = 시트저장("플레이오토주문", 제목, {"1", "2024-03-05", "G마켓", "P-1", "볼펜", "1", "11000", "11000", "선불", "2500"},
                                      {"2", "2024-03-05", "G마켓", "P-1", "공책", "1", "5500", "5500", "선불", "2500"})
        Dim 주문 As New cls오픈마켓매출주문서("")
        Using dlg As New Form
            Assert.True(주문.importHTML_플레이오토(dlg, New FarPoint.Win.Spread.FpSpread, path, False, Today, True, True, True, 2500))
        End Using
        ' Both products stay, with one freight line for the order.
        Assert.Equal("볼펜,운반비,공책", StartDatabaseFixture.값("select group_concat(상품명 order by ID) from " & cls오픈마켓매출주문상품.TBLNAME_오픈마켓매출주문상품 & " where 주문번호='P-1'"))
    End Sub

    <Fact>
    Public Sub OpenMarketImport2720_KeepsABackslashInTheNameOnAddAndUpdate()
        ' A 사용자 sheet whose 거래처명 is typed "A\S", imported once, then again with 기존자료갱신.
        Dim 제목 As String() = {"주문번호", "거래일자", "거래처명", "결제카드계좌", "결제금액", "상품명", "수량", "단가", "합계금액"}
        ' The same order object is used for both passes: the first name ends in 센터 and is added,
        ' the second ends in 지점 and is passed True to update the existing row.
        Dim 주문 As New cls오픈마켓매출주문서("") With {.오픈마켓번호 = cls오픈마켓종류.사용자}
        For Each 거래처명 As String In {"한빛 A\S센터", "한빛 A\S지점"}
            Dim path As String = 시트저장("역슬래시주문", 제목, {"Q-1", "2024-03-05", 거래처명, "", "11000", "볼펜", "1", "11000", "11000"})
            Using dlg As New Form, sb As New StatusBar
                sb.Panels.Add("")
                Assert.True(주문.importHTML_사용자(dlg, sb, New FarPoint.Win.Spread.FpSpread, path, False, Today, 거래처명.EndsWith("지점")))
            End Using
            ' Q-1's 주문자명 must equal the name exactly, backslash included, after both the insert
            ' and the update.
            Assert.Equal(거래처명, StartDatabaseFixture.값("select 주문자명 from " & cls오픈마켓매출주문서.TBLNAME_오픈마켓매출주문서 & " where 주문번호='Q-1'"))
        Next
    End Sub

    <Fact>
    Public Sub OpenMarketImport2720_11번가RowWithoutQuantityImportsWithAZeroUnitPrice()
        ' An 11번가 sheet whose order row leaves 수량 empty.
        Dim 제목 As String() = {"번호", "주문번호", "주문일시", "결제일시", "상품번호", "상품명", "수량", "주문금액"}
        ' 수량 is left empty while 주문금액 is 11,000.
        Dim 값 As String() = {"1", "E-11", "2024-03-05", "2024-03-05", "P-1", "볼펜", "", "11000"}
        Dim path As String = 시트저장("수량없음", 제목, 값)
        Dim 주문 As New cls오픈마켓매출주문서("") With {.오픈마켓번호 = cls오픈마켓종류.십일번가}
        Using dlg As New Form
            Assert.True(주문.importHTML_11번가(dlg, New FarPoint.Win.Spread.FpSpread, path, False, Today))
        End Using
        Dim sql As String = "select {0} from " & cls오픈마켓매출주문상품.TBLNAME_오픈마켓매출주문상품 & " where 주문번호='E-11' and 상품명='볼펜'"
        ' The import still succeeds and the line gets a unit price and total of 0 instead of
        ' failing on the empty quantity.
        Assert.Equal(0.0, CDbl(StartDatabaseFixture.값(String.Format(sql, "단가"))))
        Assert.Equal(0.0, CDbl(StartDatabaseFixture.값(String.Format(sql, "합계금액"))))
    End Sub

    <Fact>
    Public Sub OpenMarketImport2720_StoreFarmLineTakesItsSettlementAmount()
        ' A 스토어팜 sheet: one order of 2 pens settled at 22,000.
        Dim 제목 As String() = {"담당자-낙찰(구매)번호", "(삭제용)상품번호", "(삭제용)정산금액", "구매수량", "주문선택사항", "(삭제용)결제일"}
        ' An order of 2 settled at 22,000.
        Dim 값 As String() = {"S-1", "P-1", "22000", "2", "볼펜", "2024-03-05"}
        Dim path As String = 시트저장("스토어팜주문", 제목, 값)
        Dim 주문 As New cls오픈마켓매출주문서("") With {.오픈마켓번호 = cls오픈마켓종류.스토어팜}
        Using dlg As New Form
            Assert.True(주문.importHTML_스토어팜(dlg, New FarPoint.Win.Spread.FpSpread, path, False, Today))
        End Using
        ' 22,000 over 2 gives the unit price of 11,000; the columns read back with four decimals,
        ' as "11000.0000/22000.0000".
        Assert.Equal("11000.0000/22000.0000", StartDatabaseFixture.값("select concat(단가, '/', 합계금액) from " & cls오픈마켓매출주문상품.TBLNAME_오픈마켓매출주문상품 & " where 주문번호='S-1' and 상품명='볼펜'"))
    End Sub

    <Fact>
    Public Sub ApprovalSettings_ComeFromTheSharedSettingsAndNumberTheApprovedPurchases()
        ' A new company holds both settings with their default, and the start loads them.
        Assert.Equal(2, g_작업환경.오픈마켓매출관리_승인처리방법)
        ' Both settings hold 2 before the test changes anything.
        Assert.Equal(2, g_작업환경.허브메카정산관리_승인처리방법)
        Try
            ' The user sets 1 (7010 writes the shared setting); the next load takes it.
            Assert.True(g_작업환경.환경설정.set공용변수값("", "오픈마켓매출관리_승인처리방법", "1"))
            ' Writing the shared settings alone changes nothing in g_작업환경; get공용환경값 has to reload
            ' them before the values read 1.
            Assert.True(g_작업환경.환경설정.set공용변수값("", "허브메카정산관리_승인처리방법", "1"))
            Assert.True(g_작업환경.환경설정.get공용환경값(g_작업환경))
            Assert.Equal(1, g_작업환경.오픈마켓매출관리_승인처리방법)
            Assert.Equal(1, g_작업환경.허브메카정산관리_승인처리방법)

            ' With 1, an approved 사용자(매입) order is written as 2720's approval writes it: a new
            ' purchase of the day with its line, numbered for 2010.
            For Each str주문번호 As String In {"B-1", "B-2"}
                ' Two orders, B-1 and B-2, each turned into a purchase written with one line of 3
                ' x 10,000.
                Dim 주문 As New cls오픈마켓매출주문서("") With {.오픈마켓번호 = cls오픈마켓종류.사용자_매입, .주문번호 = str주문번호,
                    .주문자명 = "문구도매", .주문자아이디 = "", .주문자전화번호 = "", .결제방법 = cls오픈마켓_결제방법.외상, .결제금액 = 30000,
                    .승인일자 = Today}
                Dim buy As New clsBuy("")
                주문.assignToBuy(buy)
                Assert.True(buy.write레코드(DatabaseManager.cls기록종류.추가))
                Dim item As New clsBuyItem("")
                item.initData()
                item.buy_date = buy.buy_date : item.buy_no = buy.buy_no : item.item_code = "01000001" : item.qty = 3 : item.cost = 10000 : item.amt = 30000 : item.remarks = ""
                Assert.True(item.write레코드(DatabaseManager.cls기록종류.추가))
                Assert.Equal(str주문번호, StartDatabaseFixture.값("select ref_no from " & clsBuy.TBLNAME_buy & " where buy_date='" & buy.buy_date & "' and buy_no=" & buy.buy_no))
            Next
            ' The whole buy table holds buy numbers 1 and 2, so the two purchases of the day were
            ' numbered in turn from 1.
            Assert.Equal("1,2", StartDatabaseFixture.값("select group_concat(buy_no order by buy_no) from " & clsBuy.TBLNAME_buy))
        Finally
            ' The Finally puts back the value "전표에직접등록" and reloads it, so later tests read that
            ' setting and not the 1 set here.
            g_작업환경.환경설정.set공용변수값("", "오픈마켓매출관리_승인처리방법", "전표에직접등록")
            g_작업환경.환경설정.set공용변수값("", "허브메카정산관리_승인처리방법", "전표에직접등록")
            g_작업환경.환경설정.get공용환경값(g_작업환경)
        End Try
    End Sub

    <Fact>
    Public Sub TaxInvoice2100_IssuedInvoiceReachesTheNtsSend()
        ' Electronic issue is switched on with the test credentials; only the switch is put back
        ' in the Finally.
        g_작업환경.세금계산서_bEB사용여부 = True
        g_작업환경.트러스빌_UserID = "tester"
        g_작업환경.트러스빌_UserPassword = "pw"
        거래처("계산서고객", "220-81-12345")
        Dim 전표 As cls전표 = 매출전표("계산서고객", 11000, "")

        Dim 기록 As New List(Of String)
        Dim 응답 As EventHandler = 대화상자응답(기록)
        ' The issue dialog (2106): electronic, not paper, not save-only, no preview; then closed.
        Dim 발행 As EventHandler = Nothing
        발행 = Sub(s As Object, e As EventArgs)
                 ' Waits for the issue dialog to appear and then removes itself, so it runs once;
                 ' the handler variable is declared Nothing first so that the lambda can name
                 ' itself.
                 Dim f As TaxInvoiceForm = Application.OpenForms.OfType(Of TaxInvoiceForm)().FirstOrDefault(Function(x) x.Visible)
                 If f Is Nothing Then Exit Sub
                 RemoveHandler Application.Idle, 발행
                 ' Save-only, paper and preview are all unticked, so the issue goes out
                 ' electronically.
                 f.chk저장만.Checked = False : f.chk종이세금계산서.Checked = False : f.chk미리보기.Checked = False
                 호출(f, "process계산서발행")
                 f.Close()
             End Sub
        AddHandler Application.Idle, 응답
        AddHandler Application.Idle, 발행
        Dim frm As New frmMain
        Try
            frm.launch화면("2100")
            호출(Dialog2100, "process검색")
            Dim list As FarPoint.Win.Spread.SheetView = Dialog2100.spread전표리스트.ActiveSheet
            ' The row whose column 11 holds the voucher number becomes active; if several rows
            ' match, the last one wins.
            For row As Integer = 0 To list.RowCount - 1
                If list.Cells(row, 11).Text = CStr(전표.전표번호) Then list.ActiveRowIndex = row
            Next
            호출(Dialog2100, "process계산서발행")
            ' The recorded dialog texts are the failure message, so a failed issue shows why.
            Dim str승인번호 As String = StartDatabaseFixture.값("select 국세청승인번호_NTS_ISSUEID from " & cls세금계산서원장.TBLNAME_세금계산서원장)
            Assert.True(str승인번호 <> "", String.Join(" | ", 기록))
            ' The grid's column 30 in the active row shows the same approval number that was
            ' stored.
            Assert.Equal(str승인번호, list.Cells(list.ActiveRowIndex, 30).Text)

            호출(Dialog2100, "process국세청전송처리", "NTS_SND")
            ' "NTS_SND" sends the issued invoice; the success text must be among the recorded
            ' messages and the ledger's 전송여부_nts becomes "11".
            Assert.Contains("국세청 전송작업이 정상적으로 처리되었습니다.", 기록)
            Assert.Equal("11", StartDatabaseFixture.값("select 전송여부_nts from " & cls세금계산서원장.TBLNAME_세금계산서원장))
            Dialog2100.Close()
        Finally
            RemoveHandler Application.Idle, 응답
            RemoveHandler Application.Idle, 발행
            g_작업환경.세금계산서_bEB사용여부 = False
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub TaxInvoice2100_ClientNameWithAmpersandIsIssued()
        g_작업환경.세금계산서_bEB사용여부 = True
        g_작업환경.트러스빌_UserID = "tester"
        g_작업환경.트러스빌_UserPassword = "pw"
        거래처("A&B상사", "220-81-54321")
        Dim 전표 As cls전표 = 매출전표("A&B상사", 22000, "")

        Dim 기록 As New List(Of String)
        Dim 응답 As EventHandler = 대화상자응답(기록)
        Dim 발행 As EventHandler = Nothing
        발행 = Sub(s As Object, e As EventArgs)
                 Dim f As TaxInvoiceForm = Application.OpenForms.OfType(Of TaxInvoiceForm)().FirstOrDefault(Function(x) x.Visible)
                 If f Is Nothing Then Exit Sub
                 RemoveHandler Application.Idle, 발행
                 f.chk저장만.Checked = False : f.chk종이세금계산서.Checked = False : f.chk미리보기.Checked = False
                 호출(f, "process계산서발행")
                 f.Close()
             End Sub
        AddHandler Application.Idle, 응답
        AddHandler Application.Idle, 발행
        Dim frm As New frmMain
        ' This one clause is shared by the query and the cleanup delete, so both act on the same
        ' invoice.
        Dim str원장 As String = " from " & cls세금계산서원장.TBLNAME_세금계산서원장 & " where 공급받는자상호_RecCoName='A&B상사'"
        Try
            frm.launch화면("2100")
            호출(Dialog2100, "process검색")
            Dim list As FarPoint.Win.Spread.SheetView = Dialog2100.spread전표리스트.ActiveSheet
            For row As Integer = 0 To list.RowCount - 1
                If list.Cells(row, 11).Text = CStr(전표.전표번호) Then list.ActiveRowIndex = row
            Next
            호출(Dialog2100, "process계산서발행")
            ' The service reads the sent document as XML, so the "&" of the name must reach it escaped.
            Assert.True(StartDatabaseFixture.값("select 국세청승인번호_NTS_ISSUEID" & str원장) <> "", String.Join(" | ", 기록))
            ' An empty approval number would mean the service rejected the document.
            Dialog2100.Close()
        Finally
            RemoveHandler Application.Idle, 응답
            RemoveHandler Application.Idle, 발행
            g_작업환경.세금계산서_bEB사용여부 = False
            frm.Dispose()
            ' The other case of this class reads the ledger's only invoice.
            StartDatabaseFixture.execute("delete" & str원장)
        End Try
    End Sub

    <Fact>
    Public Sub DanawaBatch2400_AnOrderThatCannotBeReadIsNotReportedDone()
        ' A paid order of today, ticked by select-all; its stored order then cannot be read (its table is renamed away).
        Dim d As String = "'" & Today.ToString("yyyy-MM-dd") & "'"
        ' A bank account matched to 04/02, a matched product, a paid order of today whose 결제방법
        ' names that account, and its line.
        StartDatabaseFixture.execute("insert into " & cls다나와은행계좌.TBLNAME_다나와은행계좌 & " (은행명, 계좌번호, 매칭여부, 만상_은행코드, 만상_개설번호) values ('국민', '7300', 'Y', '04', '02')")
        StartDatabaseFixture.execute("insert into " & cls다나와상품정보.TBLNAME_다나와상품정보 & " (상품명, 상품코드, 매칭여부) values ('지우개', 'P-73', 'Y')")
        StartDatabaseFixture.execute("insert into " & cls다나와매출주문서.TBLNAME_다나와매출주문서 & " (주문번호, 주문일자, 주문가격, 주문상태, 결제방법, 입금일자) values ('D-73', " & d & ", 500, '입금확인', '국민 7300', " & d & ")")
        StartDatabaseFixture.execute("insert into " & cls다나와매출주문상품.TBLNAME_다나와매출주문상품 & " (주문번호, 상품명, 수량, 단가, 금액) values ('D-73', '지우개', 1, 500, 500)")
        LoggedInScreenTests.권한("2400")
        Dim 기록 As New List(Of String)
        Dim 응답 As EventHandler = 대화상자응답(기록)
        AddHandler Application.Idle, 응답
        Dim f As New DanawaSalesForm
        Dim str주문서 As String = cls다나와매출주문서.TBLNAME_다나와매출주문서
        Try
            f.Show()
            ' The select-all box ticks column 25 of the order row with "Y".
            f.chk전체승인.Checked = True
            Assert.Equal("Y", f.spread매출주문서.ActiveSheet.Cells(0, 25).Text)
            ' The order table is renamed away so the batch cannot read the order; the inner
            ' Finally renames it back even if the batch throws.
            StartDatabaseFixture.execute("rename table " & str주문서 & " to 주문서_치움")
            Try
                호출(f, "process일괄처리")
            Finally
                StartDatabaseFixture.execute("rename table 주문서_치움 to " & str주문서)
            End Try
            ' A batch that could not read its order must not report success.
            Assert.DoesNotContain("일괄처리가 정상적으로 수행되었습니다.", 기록)
        Finally
            f.spread매출주문서.ActiveSheet.Cells(0, 25).Text = "" ' closes without asking to run the batch
            f.Close()
            RemoveHandler Application.Idle, 응답
        End Try
    End Sub

    <Fact>
    Public Sub HubmecaAutoRegistration2711_AFailedRegistrationSetsTheErrorFlag()
        ' An unmapped 허브메카 product whose code an own product already has: adding it to the master fails.
        StartDatabaseFixture.execute("insert into " & cls허브메카상품정보.TBLNAME_허브메카상품정보 & " (상품코드, 상품제조사, 상품명, 매핑여부) values ('H-70', '삼성', '공유기', 'N')")
        ' An own product with code H-70 is written first, so adding the unmapped H-70 to the
        ' master fails.
        Dim 상품 As New cls상품마스터("") With {.상품코드 = "H-70", .상품명 = "기존상품", .창고번호 = 1}
        Assert.True(상품.write상품마스터레코드(상품, DatabaseManager.cls기록종류.추가, False, False, False, False))
        LoggedInScreenTests.권한("2711")
        Dim 기록 As New List(Of String)
        Dim 응답 As EventHandler = 대화상자응답(기록)
        AddHandler Application.Idle, 응답
        ' With m_b자동등록 set, showing the form runs the automatic registration.
        Dim f As New ProductInfoForm With {.m_b자동등록 = True}
        Try
            f.Show()
        Finally
            RemoveHandler Application.Idle, 응답
            f.Dispose()
        End Try
        ' The flag is read after Dispose; the recorded dialogs make up the failure message.
        Assert.True(f.m_b오류발생, String.Join(" | ", 기록))
    End Sub

    <Fact>
    Public Sub WithdrawAndCancel2400_RemovesTheOrdersOwnSlip()
        ' Slips written directly: a paid order of yesterday, approved in one batch, then cancelled
        ' (the cancel tick withdraws its approval) in the next.
        Dim n방법 As Integer = g_작업환경.다나와매출관리_승인처리방법
        ' The approval method and the work date are changed for this test and put back in the
        ' Finally.
        g_작업환경.다나와매출관리_승인처리방법 = cls작업환경.연동몰승인처리방법_전표에직접등록
        g_작업환경.set작업일자(Today.AddDays(-1))
        Dim d As String = "'" & Today.AddDays(-1).ToString("yyyy-MM-dd") & "'"
        StartDatabaseFixture.execute("insert into " & cls다나와은행계좌.TBLNAME_다나와은행계좌 & " (은행명, 계좌번호, 매칭여부, 만상_은행코드, 만상_개설번호) values ('국민', '5900', 'Y', '04', '02')")
        StartDatabaseFixture.execute("insert into " & cls다나와상품정보.TBLNAME_다나와상품정보 & " (상품명, 상품코드, 매칭여부) values ('연필', 'P-59', 'Y')")
        StartDatabaseFixture.execute("insert into " & cls다나와매출주문서.TBLNAME_다나와매출주문서 & " (주문번호, 주문일자, 주문가격, 주문상태, 결제방법, 입금일자) values ('D-59', " & d & ", 1000, '입금확인', '국민 5900', " & d & ")")
        StartDatabaseFixture.execute("insert into " & cls다나와매출주문상품.TBLNAME_다나와매출주문상품 & " (주문번호, 상품명, 수량, 단가, 금액) values ('D-59', '연필', 1, 1000, 1000)")
        ' Selects the slips dated yesterday, which is the order's day.
        Dim 전표 As String = "select 폐기여부 from " & cls전표.TBLNAME_전표 & " where 거래일자=" & d
        LoggedInScreenTests.권한("2400")
        Dim 응답 As EventHandler = 대화상자응답(New List(Of String))
        AddHandler Application.Idle, 응답
        Dim f As New DanawaSalesForm
        Try
            f.Show()
            f.chk전체승인.Checked = True
            호출(f, "process일괄처리")
            ' After the first batch the approved order's slip exists and is not discarded.
            Assert.Equal("N", StartDatabaseFixture.값(전표))
            ' Column 11 is ticked as cancel, and process승인취소 is called for row 0, column 11,
            ' before the next batch runs.
            f.spread매출주문서.ActiveSheet.Cells(0, 11).Formula = "True"
            호출(f, "process승인취소", 0, 11)
            호출(f, "process일괄처리")
            ' Its own slip is voided.
            Assert.Equal("Y", StartDatabaseFixture.값(전표))
            ' The order ends up not approved and cancelled.
            Assert.Equal("N/Y", StartDatabaseFixture.값("select concat(승인여부, '/', 취소여부) from " & cls다나와매출주문서.TBLNAME_다나와매출주문서 & " where 주문번호='D-59'"))
        Finally
            f.Close()
            RemoveHandler Application.Idle, 응답
            ' The original method and today's work date are restored even if an assert fails.
            g_작업환경.다나와매출관리_승인처리방법 = n방법
            g_작업환경.set작업일자(Today)
        End Try
    End Sub
End Class
