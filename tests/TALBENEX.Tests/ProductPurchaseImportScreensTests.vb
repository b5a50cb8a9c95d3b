Imports System.Reflection

''' <summary>
''' The product, purchase-order and shop-import screens, each opened where the program opens
''' it (menu key or calling screen) against the company database of StartDatabaseFixture. A dialog
''' that the program shows modally is driven from Application.Idle while its caller waits.
''' </summary>
Public Class ProductPurchaseImportScreensTests
    Implements IClassFixture(Of StartDatabaseFixture)

    ''' <summary>
    ''' Shared across instances. xUnit builds a new instance for each test, so this flag limits the
    ''' seeding below to once per run, while login and work date are still set for every test.
    ''' </summary>
    Private Shared m_bData As Boolean = False

    ''' <summary>
    ''' The first construction also loads the common settings and seeds rights, a category level,
    ''' products P100 and P200 and their slips. The counts asserted in the 4200, 4230 and 4330 tests
    ''' rest on that seeding.
    ''' </summary>
    Public Sub New(ByVal fixture As StartDatabaseFixture)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
        Assert.True(New frmLogin().login("tester", "pw"))
        g_작업환경.set작업일자(Today)
        ' Later constructions stop here, so the seeded quantities are written once and the sums
        ' the tests expect stay fixed.
        If m_bData Then Exit Sub
        m_bData = True
        Assert.True(g_작업환경.환경설정.get공용환경값(g_작업환경))
        ' Full rights on each screen these tests open, written before any screen is launched.
        For Each 화면번호 As String In New String() {"4200", "4210", "4230", "4310", "4330", "6100", "6160", "6500", "1200", "2720", "2820", "2710", "8080"}
            Dim 권한 As New cls사용권한("") With {.화면번호 = 화면번호, .사용자아이디 = "tester", .사용권한모든권한 = "Y",
                .사용권한추가 = "Y", .사용권한수정 = "Y", .사용권한폐기 = "Y", .사용권한조회 = "Y", .사용권한인쇄 = "Y", .사용거부 = "N"}
            Assert.True(권한.write레코드(DatabaseManager.cls작업종류.추가))
        Next
        ' The first level of product categories, as 6120 registers it (a new company has its department levels).
        Dim 분류단계 As New cls상품분류단계 With {.상품분류단계 = 1, .상품분류단계명 = "대분류", .상품분류코드길이 = 3, .상품분류단계폐기여부 = "N"}
        Assert.True(분류단계.write상품분류단계레코드(분류단계, DatabaseManager.cls기록종류.추가))
        ' Two products with no category code, both in warehouse 1. They are looked up by code or
        ' by name in later tests.
        For Each 코드명 As String() In New String()() {New String() {"P100", "연필"}, New String() {"P200", "지우개"}}
            Dim 상품 As New cls상품마스터("") With {.상품코드 = 코드명(0), .상품명 = 코드명(1), .창고번호 = 1}
            Assert.True(상품.write상품마스터레코드(상품, DatabaseManager.cls기록종류.추가, False, False, False, False))
        Next
        ' Two demo erasers out at the opening (자료종류 1), then the program's own recount of the stock.
        Dim 기초 As New cls매입매출장("") With {.상품코드 = "P200", .창고번호 = 1, .수량 = 2}
        ' P200 gets an opening quantity of 2 under the demo slip kind. 4330 later lists exactly
        ' this quantity for P200.
        Assert.True(기초.write기초재고(cls전표종류.데모위탁))
        ' Rebuilds the current stock from the stored moves before the P100 slips are booked.
        Assert.True(New cls매입매출장("").update현재고(True))
        ' The slips of P100 as the voucher screen saves them: the voucher, then its lines through
        ' cls자동분개.상품관련자료기록 (code, quantity, price, supply, total in its columns), which books the stock.
        Dim 품목 As New FarPoint.Win.Spread.FpSpread
        품목.Sheets.Add(New FarPoint.Win.Spread.SheetView With {.ColumnCount = 20, .RowCount = 1})
        ' Each row is slip kind, kind name, quantity and unit price: 20 bought at 300, 5 sold at
        ' 500 and 3 sent out as demo at 0.
        For Each 행 As Object() In New Object()() {New Object() {cls전표종류.매입, cls전표종류명.매입, 20.0, 300.0},
                                                    New Object() {cls전표종류.매출, cls전표종류명.매출, 5.0, 500.0},
                                                    New Object() {cls전표종류.데모위탁, cls전표종류명.데모위탁, 3.0, 0.0}}
            ' Supply and total are quantity times price, for example 20 × 300 = 6000 for the
            ' purchase and 5 × 500 = 2500 for the sale.
            Dim 전표 As New cls전표("") With {.거래일자 = Today, .전표종류 = 행(0), .전표종류명 = 행(1), .전표보조종류 = "1", .거래처코드 = "",
                .공급가액 = 행(2) * 행(3), .합계금액 = 행(2) * 행(3), .창고번호 = 1, .폐기여부 = "N"}
            Assert.True(전표.write전표레코드("", 전표, DatabaseManager.cls기록종류.추가))
            ' The same one-row sheet is refilled for each slip: column 4 gets the code, 10 the
            ' quantity, 11 the price, and 13 and 15 the quantity-times-price amount.
            For Each 칸 As Object() In New Object()() {New Object() {4, "P100"}, New Object() {10, 행(2)}, New Object() {11, 행(3)},
                                                       New Object() {13, 행(2) * 행(3)}, New Object() {15, 행(2) * 행(3)}}
                품목.ActiveSheet.Cells(0, 칸(0)).Text = CStr(칸(1))
            Next
            ' The column positions passed include the 4, 10, 11, 13 and 15 filled above, so the
            ' line is read from the cells just written and the stock is booked with it.
            Assert.True(New cls자동분개().상품관련자료기록("", 전표, 품목, 4, 8, 10, 11, 13, 14, 15, 16, 9, 17, 18, 19, False))
        Next
    End Sub

#Region "helpers"
    ''' <summary>
    ''' Finds the first control of that name anywhere under the form. A missing name throws on the
    ''' index.
    ''' </summary>
    Private Shared Function ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Returns the active sheet of the named spread control.
    ''' </summary>
    Private Shared Function sheet(ByVal f As Form, ByVal name As String) As FarPoint.Win.Spread.SheetView
        Return ctl(Of FarPoint.Win.Spread.FpSpread)(f, name).ActiveSheet
    End Function

    ''' <summary>The row whose cell in column col reads text, or -1.</summary>
    Private Shared Function 행(ByVal s As FarPoint.Win.Spread.SheetView, ByVal col As Integer, ByVal text As String) As Integer
        ' Linear scan on the displayed text, in which the first matching row wins. The tests
        ' either check the result against -1 or use it directly as a row index.
        For row As Integer = 0 To s.RowCount - 1
            If s.Cells(row, col).Text = text Then Return row
        Next
        Return -1
    End Function

    ''' <summary>Runs act on the first visible form of type T, once the program waits for input.</summary>
    Private Shared Sub 처리(Of T As Form)(ByVal act As Action(Of T))
        ' Same self-removing Idle pattern as in the screen tests: the handler detaches by its own
        ' reference before act runs, so act runs once.
        Dim h As EventHandler = Nothing
        h = Sub(s As Object, e As EventArgs)
                For Each f As Form In Application.OpenForms
                    If f.Visible AndAlso TypeOf f Is T Then
                        RemoveHandler Application.Idle, h
                        act(CType(f, T))
                        Exit Sub
                    End If
                Next
            End Sub
        ' Must be registered before the call that shows the modal form, whose message loop raises
        ' Idle.
        AddHandler Application.Idle, h
    End Sub

    ''' <summary>Answers the next message box (a screen's notice on opening) with OK; returns its handler.</summary>
    Private Shared Function 확인() As EventHandler
        ' Follows the same pattern, but matches the form by the class name MessageBoxForm instead
        ' of by type, since that type is not referenced here.
        Dim h As EventHandler = Nothing
        h = Sub(sender As Object, e As EventArgs)
                For Each f As Form In Application.OpenForms
                    If f.Visible AndAlso f.GetType().Name = "MessageBoxForm" Then
                        RemoveHandler Application.Idle, h
                        ' Clicks only the first button 찾기 returns in control-tree order, and then
                        ' ends the handler.
                        For Each b As Button In 찾기(Of Button)(f)
                            b.PerformClick()
                            Exit Sub
                        Next
                    End If
                Next
            End Sub
        AddHandler Application.Idle, h
        ' Returned so that a caller can detach it when no message box appears, as the 6100 test
        ' does right after launching.
        Return h
    End Function

    ''' <summary>Calls a screen's own (private) step, as its key or event does.</summary>
    Private Shared Sub 호출(ByVal obj As Object, ByVal name As String, ParamArray args As Object())
        ' DeclaredOnly limits the search to members declared on the runtime type itself, so an
        ' inherited method of the same name is not found. An unknown name leaves GetMethod
        ' returning Nothing, and Invoke then throws.
        obj.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly).Invoke(obj, args)
    End Sub

    Private Shared Function 필드(ByVal obj As Object, ByVal name As String) As Object
        ' Reads a field of any access level on the runtime type. The tests use it to check what a
        ' screen kept from its dialog.
        Return obj.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(obj)
    End Function

    ''' <summary>Clicks the tool of the given key on the screen's toolbar, as the user does.</summary>
    Private Shared Sub 툴클릭(ByVal f As Form, ByVal key As String)
        ' Looks through every ToolStrip anywhere under the form, and clicks and returns at the
        ' first item named key.
        For Each strip As ToolStrip In 찾기(Of ToolStrip)(f)
            For Each item As ToolStripItem In strip.Items
                If item.Name = key Then item.PerformClick() : Exit Sub
            Next
        Next
        ' Reached only when no strip has the key, and fails the test with the key in the message.
        Assert.True(False, key & " is not on the toolbar")
    End Sub

    ''' <summary>
    ''' Depth-first: each control is added before its descendants, so the list follows tree order.
    ''' </summary>
    Private Shared Function 찾기(Of T As Control)(ByVal parent As Control) As List(Of T)
        Dim list As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then list.Add(CType(c, T))
            list.AddRange(찾기(Of T)(c))
        Next
        Return list
    End Function

    Private Shared Function 열린화면(Of T As Form)() As T
        ' Processing pending messages first lets a screen opened just before finish showing. The
        ' first open form of type T is returned even if it is hidden, and Nothing is returned if
        ' there is none.
        Application.DoEvents()
        For Each f As Form In Application.OpenForms
            If TypeOf f Is T Then Return CType(f, T)
        Next
        Return Nothing
    End Function

    ''' <summary>Opens the screen of a menu key the way the main menu does.</summary>
    Private Shared Function 메뉴(Of T As Form)(ByVal strKey As String, ByVal field As String) As T
        ' Each call builds its own main form. The launched screen is then read back from the
        ' shared Dialog field named by field.
        Dim main As New frmMain
        main.launch화면(strKey)
        Dim f As T = CType(GetType(Dialog).GetField(field).GetValue(Nothing), T)
        ' The screen must already be showing, and DoEvents then lets its load messages run before
        ' the test touches it.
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
        ' P100's row is found by the code in column 27.
        Dim r As Integer = 행(s, 27, "P100")
        Assert.True(r >= 0)
        ' Sums from the seeded slips: 20 bought and 5 sold leave 15, and the 3 sent out as demo
        ' goods leave 12.
        Assert.Equal("20", s.Cells(r, 8).Text)
        Assert.Equal("5", s.Cells(r, 10).Text)
        Assert.Equal("15", s.Cells(r, 18).Text)
        Assert.Equal("12", s.Cells(r, 22).Text)

        ' Its tool opens 4210 on the row's product: carried-over line, the three slips, month and total lines.
        s.ActiveRowIndex = r
        툴클릭(f, "상품별입출고내역")
        ' The tool opens 4210 without blocking, so it is picked up from the open forms once
        ' messages have been processed.
        Dim d As DialogForm4210 = 열린화면(Of DialogForm4210)()
        ctl(Of Infragistics.Win.Misc.UltraButton)(d, "btn검색").PerformClick()
        Dim lines = sheet(d, "spread입출고현황")
        Assert.Equal("연필", ctl(Of TextBox)(d, "ed상품명").Text)
        ' The last line is the 누계 line, and its column 19 carries the same 15 as 4200's row.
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
        ' Each month has its own pair of columns: quantity at 6 + 2 × month and amount at 7 + 2 ×
        ' month, for example 12 and 13 in March. The 5 sold at 500 give 2,500.
        Assert.Equal("5", s.Cells(r, 6 + 2 * Today.Month).Text)
        Assert.Equal("2,500", s.Cells(r, 7 + 2 * Today.Month).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub DialogForm4330_ListsTheDemoGoodsSentOutFromMenu4310()
        ' Menu key 4310 opens the 4330 screen, which keeps the calling key at the start of its
        ' SCR_ID.
        Dim f = 메뉴(Of DialogForm4330)("4310", "Dialog4330")
        Assert.StartsWith("4310-", f.SCR_ID)
        Dim s = sheet(f, "spread재고장")
        ' P200 shows its opening 2 and P100 the 3 of its demo slip.
        Assert.Equal("2", s.Cells(행(s, 11, "P200"), 8).Text)
        Assert.Equal("3", s.Cells(행(s, 11, "P100"), 8).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub AccountInfoForm_BooksTheOpenMarketAccountToAnOwnAccount()
        ' An own bank and account, and a mall account, 111-222, that the dialog will link to the
        ' own account.
        Dim 은행 As New cls은행 With {.은행코드 = "91", .은행명 = "시험은행", .폐기여부 = "N"}
        Assert.True(은행.write레코드("", DatabaseManager.cls기록종류.추가))
        Dim 계좌 As New cls은행계좌("") With {.은행코드 = "91", .예금종류 = "1",
                                             .계좌번호 = "900-1", .계좌명 = "쇼핑몰입금", .예금주 = "", .전화번호 = "", .비고 = "", .폐기여부 = "N", .개설번호 = "01"}
        Assert.True(계좌.write은행계좌레코드("", 계좌, DatabaseManager.cls기록종류.추가))
        Dim 몰계좌 As New cls오픈마켓은행계좌("") With {.은행명 = "국민은행", .계좌번호 = "111-222"}
        Assert.True(몰계좌.write레코드(DatabaseManager.cls기록종류.추가))

        Dim main As New frmMain
        main.launch화면("2720")
        ' 2720 opens without blocking. The account dialog that its tool shows modally is handled
        ' by the handler queued next.
        Dim f2720 As OpenMarketSalesForm = 열린화면(Of OpenMarketSalesForm)()
        처리(Of AccountInfoForm)(Sub(f)
                                     Dim s = sheet(f, "spread연결")
                                     Dim r As Integer = 행(s, 1, "111-222")
                                     ' The combo items begin with the own account number followed
                                     ' by "=", so the seeded 900-1 is chosen by prefix.
                                     For Each item As String In CType(s.Columns(3).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).Items
                                         If item.StartsWith("900-1=") Then s.Cells(r, 3).Text = item
                                     Next
                                     ' Ticks the row in column 2 so that the save includes it.
                                     s.Cells(r, 2).Formula = "True"
                                     툴클릭(f, "저장")
                                     f.Close()
                                 End Sub)
        툴클릭(f2720, OpenMarketSalesForm.key오픈마켓은행계좌)

        몰계좌.read레코드()
        ' read레코드 reloads the mall account after the dialog has closed. The flag Y and the own
        ' number and name show that the link was stored.
        Assert.Equal("Y", 몰계좌.매칭여부)
        Assert.Equal("900-1", 몰계좌.만상_계좌번호)
        Assert.Equal("쇼핑몰입금", 몰계좌.만상_계좌명)
        f2720.Close()
        main.Dispose()
    End Sub

    <Fact>
    Public Sub CardInfoForm_BooksTheOpenMarketCardToAnOwnCard()
        Dim 카드 As New cls신용카드("") With {.카드구분 = "1", .카드번호 = "9410-77", .카드명 = "법인카드", .카드소유자 = "", .거래은행코드 = "",
                                             .거래개설번호 = "", .승인전화번호 = "", .가맹점번호 = "", .비고 = "", .폐기여부 = "N"}
        Assert.True(카드.write신용카드레코드(카드, DatabaseManager.cls기록종류.추가))
        ' A mall card under number 5555 that the dialog links to the own card 9410-77.
        Dim 몰카드 As New cls오픈마켓신용카드("") With {.카드명 = "삼성카드", .카드번호 = "5555"}
        Assert.True(몰카드.write레코드(DatabaseManager.cls기록종류.추가))

        Dim main As New frmMain
        main.launch화면("2720")
        Dim f2720 As OpenMarketSalesForm = 열린화면(Of OpenMarketSalesForm)()
        처리(Of CardInfoForm)(Sub(f)
                                  Dim s = sheet(f, "spread연결")
                                  Dim r As Integer = 행(s, 1, "5555")
                                  For Each item As String In CType(s.Columns(3).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).Items
                                      ' The card items begin with kind, "=", number and "=", so
                                      ' 1=9410-77= picks the seeded own card.
                                      If item.StartsWith("1=9410-77=") Then s.Cells(r, 3).Text = item
                                  Next
                                  s.Cells(r, 2).Formula = "True"
                                  툴클릭(f, "저장")
                                  f.Close()
                              End Sub)
        툴클릭(f2720, OpenMarketSalesForm.key오픈마켓카드정보)

        몰카드.read레코드()
        Assert.Equal("Y", 몰카드.매칭여부)
        Assert.Equal("9410-77", 몰카드.만상_카드번호)
        f2720.Close()
        main.Dispose()
    End Sub

    <Fact>
    Public Sub OpenMarketCard_ReadsTheRowOfItsOwnNameWhenTwoCardsShareANumber()
        ' Two mall cards under one number, the first in key order booked to an own card.
        Dim 국민 As New cls오픈마켓신용카드("") With {.카드명 = "국민카드", .카드번호 = "7777"}
        Assert.True(국민.write레코드(DatabaseManager.cls기록종류.추가))
        국민.매칭여부 = "Y" : 국민.만상_카드구분 = "1" : 국민.만상_카드번호 = "9410-88" : 국민.만상_카드명 = "법인카드"
        ' Only 국민 is booked, before 삼성 is written under the same number 7777.
        Assert.True(국민.update만상카드정보())
        Dim 삼성 As New cls오픈마켓신용카드("") With {.카드명 = "삼성카드", .카드번호 = "7777"}
        Assert.True(삼성.write레코드(DatabaseManager.cls기록종류.추가))

        ' 삼성 must come back unbooked, which shows that the read is keyed on the card name as well
        ' as the number.
        Assert.True(삼성.read레코드())
        Assert.Equal("N", 삼성.매칭여부)
        Assert.Equal("", 삼성.만상_카드번호)
    End Sub

    <Fact>
    Public Sub OpenMarketProducts_NameCleanUpRenamesEachRowUnderItsOwnNumber()
        ' process품명정리 finds and renames each row by the row's own 상품번호.
        Dim 상품 As New cls오픈마켓상품정보("") With {.오픈마켓번호 = "05", .상품번호 = "M47", .상품명 = "연필  세트"}
        ' The name holds two spaces in a row, and the clean-up must find the row by M47 and leave
        ' a single space.
        Assert.True(상품.write레코드(DatabaseManager.cls기록종류.추가))

        Assert.True(New cls오픈마켓상품정보("") With {.오픈마켓번호 = "05"}.process품명정리())
        Dim 읽기 As New cls오픈마켓상품정보("") With {.오픈마켓번호 = "05", .상품번호 = "M47"}
        Assert.True(읽기.read레코드())
        Assert.Equal("연필 세트", 읽기.상품명)
    End Sub

    <Fact>
    Public Sub MallProductScreens_KeepTheirWriteToolsOffForAViewOnlyUser()
        ' The tester may only view these screens: each opens with registration and unmatching off,
        ' and moving in its grid does not turn registration back on.
        For Each 화면 As Object() In New Object()() {New Object() {"2401", New DanawaProductForm}, New Object() {"2921", New DanawaProductForm2},
                New Object() {"2721", New OpenMarketProductForm}, New Object() {"2711", New ProductInfoForm},
                New Object() {"2811", New ProductMatchForm}, New Object() {"2821", New ProductMatchForm2}}
            ' Only the view right is granted here, unlike the full rights of the constructor, so
            ' each screen must open with its write tools off.
            Dim 권한 As New cls사용권한("") With {.화면번호 = CStr(화면(0)), .사용자아이디 = "tester", .사용권한조회 = "Y", .사용거부 = "N"}
            Assert.True(권한.write레코드(DatabaseManager.cls작업종류.추가))
            Dim f As Form = CType(화면(1), Form)
            f.Show()
            Application.DoEvents()
            ' The toolbar manager is taken from the first private field of that type on the form.
            Dim 툴 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager = f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic) _
                .First(Function(x) x.FieldType Is GetType(Infragistics.Win.UltraWinToolbars.UltraToolbarsManager)).GetValue(f)
            Assert.True(f.Visible, CStr(화면(0)))
            Assert.False(툴.Tools("만상상품으로등록하기").SharedProps.Enabled, CStr(화면(0)))
            ' 매칭해제 is checked only on screens whose toolbar has that tool.
            Assert.False(툴.Tools.Exists("매칭해제") AndAlso 툴.Tools("매칭해제").SharedProps.Enabled, CStr(화면(0)))
            호출(f, "spread상품목록_LeaveCell", Nothing, New FarPoint.Win.Spread.LeaveCellEventArgs(0, 0, 0, 1))
            Assert.False(툴.Tools("만상상품으로등록하기").SharedProps.Enabled, CStr(화면(0)))
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub ImportDialog_HandsTheFileAndOptionsToTheOpenMarketScreen()
        Dim main As New frmMain
        main.launch화면("2720")
        Dim f2720 As OpenMarketSalesForm = 열린화면(Of OpenMarketSalesForm)()
        ' No open market chosen: the screen keeps the options and imports nothing.
        ctl(Of Infragistics.Win.UltraWinEditors.UltraComboEditor)(f2720, "cb오픈마켓").Value = Nothing
        처리(Of ImportDialog)(Sub(f)
                                  ctl(Of TextBox)(f, "ed파일").Text = "/tmp/주문.xls"
                                  ctl(Of CheckBox)(f, "chk운반비추가").Checked = True
                                  ctl(Of TextBox)(f, "ed운반비단가").Text = "3,000"
                                  ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btn실행").PerformClick()
                              End Sub)
        호출(f2720, "process매출자료가져오기")
        Assert.Equal("/tmp/주문.xls", 필드(f2720, "m_strExcelFile"))
        Assert.True(CBool(필드(f2720, "m_b기존자료갱신")))
        ' The grouped text 3,000 must come back as the number 3000 under the ko-KR culture.
        Assert.Equal(3000.0, CDbl(필드(f2720, "m_d운반비단가")))
        f2720.Close()
        main.Dispose()
    End Sub

    <Fact>
    Public Sub ImportOptionsForm_ListsTheMallShopsAndHandsBackTheOptions()
        Dim 상점 As New cls종합쇼핑몰상점("") With {.상점명 = "샵킬러1", .아이디 = "shop", .암호 = "pw", .상점URL = "http://127.0.0.1/none"}
        Assert.True(상점.write레코드(DatabaseManager.cls기록종류.추가))
        ' The shop is set to unused, and the options form must still list it.
        Assert.True(상점.update사용여부("N"))
        Dim main As New frmMain
        확인()
        main.launch화면("2820")
        Dim f2820 As SalesOrderForm = 열린화면(Of SalesOrderForm)()
        Dim b상점 As Boolean = False
        처리(Of ImportOptionsForm)(Sub(f)
                                       b상점 = 행(sheet(f, "spread아이디"), 1, "샵킬러1") >= 0
                                       ctl(Of CheckBox)(f, "chk기존자료갱신").Checked = True
                                       ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btn실행").PerformClick()
                                   End Sub)
        호출(f2820, "process매출자료가져오기")
        Assert.True(b상점)
        Assert.True(CBool(필드(f2820, "m_b기존자료갱신")))
        f2820.Close()
        main.Dispose()
    End Sub

    <Fact>
    Public Sub SettlementImportForm_ListsTheLoginsAndHandsBackTheOption()
        Dim 로그인 As New cls허브메카정산자료URL("") With {.자료종류 = cls허브메카주문서.cls정산자료종류.모점정산, .아이디 = "hub", .암호 = "pw", .자료URL = "http://127.0.0.1/none"}
        Assert.True(로그인.write레코드(DatabaseManager.cls기록종류.추가))
        ' A login set to unused, expected in the first row, whose column 1 reads the kind name,
        ' "=" and the kind value.
        Assert.True(로그인.update사용여부("N"))
        Dim main As New frmMain
        확인()
        main.launch화면("2710")
        Dim f2710 As OrderSettlementForm = 열린화면(Of OrderSettlementForm)()
        Dim str종류 As String = ""
        처리(Of SettlementImportForm)(Sub(f)
                                          str종류 = sheet(f, "spread아이디").Cells(0, 1).Text
                                          ctl(Of CheckBox)(f, "chk기존자료갱신").Checked = True
                                          ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btn실행").PerformClick()
                                      End Sub)
        호출(f2710, "process정산자료가져오기")
        Assert.Equal("모점정산=" & cls허브메카주문서.cls정산자료종류.모점정산, str종류)
        Assert.True(CBool(필드(f2710, "m_b기존자료갱신")))
        f2710.Close()
        main.Dispose()
    End Sub

    <Fact>
    Public Sub ProductLookupByName_FindsTheProductOfThatName()
        ' The A/S voucher looks its 수리비 and 운반비 lines up this way: no code, only the name.
        Dim 상품 As New cls상품마스터("") With {.상품코드 = "", .상품명 = "지우개", .창고번호 = 1}
        ' The code is empty and only the name is given, so the record is found by the name 지우개 and
        ' gets P200, seeded by the constructor.
        Assert.True(상품.get레코드BY품명(True))
        Assert.Equal("P200", 상품.상품코드)
    End Sub

    <Fact>
    Public Sub ExcelImportForm_AddsTheProductsOfTheSheetFromMenu8080()
        ' A sheet named like its file, its first row naming the columns, as the program's Excel imports read.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "상품목록.xls")
        Dim spread As New FarPoint.Win.Spread.FpSpread
        spread.Sheets.Add(New FarPoint.Win.Spread.SheetView With {.SheetName = "상품목록", .ColumnCount = 3, .RowCount = 2})
        For c As Integer = 0 To 2
            spread.ActiveSheet.Cells(0, c).Text = New String() {"상품코드", "상품명", "상품규격"}(c)
            spread.ActiveSheet.Cells(1, c).Text = New String() {"X900", "형광펜", "노랑"}(c)
        Next
        ' The first row names the columns and the second holds the product X900.
        spread.SaveExcel(path)
        Dim main As New frmMain
        처리(Of ExcelImportForm)(Sub(f)
                                     ctl(Of TextBox)(f, "ed파일").Text = path
                                     호출(f, "process읽기")
                                     ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btn가져오기").PerformClick()
                                     f.Close()
                                 End Sub)
        ' 8080 shows the import form modally, and the queued handler runs it and closes it.
        main.launch화면("8080")
        Dim 상품 As New cls상품마스터("") With {.상품코드 = "X900", .창고번호 = 1}
        Assert.True(상품.get레코드(True))
        Assert.Equal("형광펜", 상품.상품명)
        Assert.Equal("노랑", 상품.상품규격)
        main.Dispose()
    End Sub

    <Fact>
    Public Sub ProductListForm6110_AddsACategoryFromTheProductMaster()
        Dim main As New frmMain
        ' With no category yet the product master says so on opening.
        Dim h확인 As EventHandler = 확인()
        main.launch화면("6100")
        ' Removed right after the launch so that a handler that was never used does not answer a
        ' later message box.
        RemoveHandler Application.Idle, h확인
        Dim f6100 As ProductMasterForm = CType(GetType(Dialog).GetField("Dialog6100").GetValue(Nothing), ProductMasterForm)
        처리(Of ProductListForm6110)(Sub(f)
                                         툴클릭(f, "추가")
                                         Dim s = sheet(f, "spread상품분류")
                                         s.Cells(s.RowCount - 1, 1).Text = "필기구"
                                         호출(f, "do기록", s.RowCount - 1)
                                         f.Close()
                                     End Sub)
        툴클릭(f6100, "상품분류")
        Dim 분류 As New cls상품분류("") With {.상품분류명 = "필기구"}
        Assert.True(분류.find분류명())
        Assert.NotEqual("", 분류.상품분류코드)
        f6100.Close()
        main.Dispose()
    End Sub

    <Fact>
    Public Sub Frm6490_AddsADepartmentFromTheEmployeeMaster()
        Dim main As New frmMain
        main.launch화면("6500")
        ' The 6500 screen is read back from the shared Dialog6500 field.
        Dim f6500 As EmployeeMasterForm = CType(GetType(Dialog).GetField("Dialog6500").GetValue(Nothing), EmployeeMasterForm)
        처리(Of frm6490)(Sub(f)
                             툴클릭(f, "추가")
                             Dim s = sheet(f, "spread부서")
                             s.Cells(s.RowCount - 1, 1).Text = "영업부"
                             호출(f, "do기록", s.RowCount - 1)
                             f.Close()
                         End Sub)
        툴클릭(f6500, "6490")
        Dim 부서 As New cls부서("") With {.부서명 = "영업부"}
        Assert.True(부서.find부서명())
        Assert.NotEqual("", 부서.부서코드)
        f6500.Close()
        main.Dispose()
    End Sub

    <Fact>
    Public Sub AssemblyTemplateForm_KeepsThePartCategoriesOfAnAssembly()
        Dim 분류 As New cls상품분류("")
        For Each 분류명 As String In New String() {"컴퓨터", "메모리"}
            Dim c As New cls상품분류("") With {.상품분류명 = 분류명, .상품분류단계 = 1, .상품분류상위코드 = "", .상품분류폐기여부 = "N"}
            ' A single object performs both writes, and each call writes the separate category
            ' object c that is passed to it.
            Assert.True(분류.write상품분류레코드(c, DatabaseManager.cls기록종류.추가))
        Next
        Dim main As New frmMain
        main.launch화면("6160")
        Dim f6160 As AssemblyInfoForm = CType(GetType(Dialog).GetField("Dialog6160").GetValue(Nothing), AssemblyInfoForm)
        처리(Of AssemblyTemplateForm)(Sub(f)
                                          Dim cb = ctl(Of ComboBox)(f, "cb조립품분류")
                                          For i As Integer = 0 To cb.Items.Count - 1
                                              If CStr(cb.Items(i)).StartsWith("컴퓨터=") Then cb.SelectedIndex = i
                                          Next
                                          ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btn조립품분류추가").PerformClick()
                                          Dim s = sheet(f, "spread부품분류")
                                          For Each item As String In CType(s.Columns(1).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).Items
                                              If item.StartsWith("메모리=") Then s.Cells(s.RowCount - 1, 1).Text = item
                                          Next
                                          호출(f, "do기록", s.RowCount - 1)
                                          f.Close()
                                      End Sub)
        툴클릭(f6160, "조립품분류")
        Dim 구성 As New cls조립품구성("")
        구성.조립품분류코드 = New cls상품분류("") With {.상품분류명 = "컴퓨터"}.상품분류코드
        Dim 컴퓨터 As New cls상품분류("") With {.상품분류명 = "컴퓨터"}
        Assert.True(컴퓨터.find분류명())
        구성.조립품분류코드 = 컴퓨터.상품분류코드
        ' Reads the first part row stored under the 컴퓨터 assembly category, whose part category
        ' must be 메모리.
        Assert.True(구성.read레코드(1))
        Dim 메모리 As New cls상품분류("") With {.상품분류명 = "메모리"}
        Assert.True(메모리.find분류명())
        Assert.Equal(메모리.상품분류코드, 구성.부품분류코드)
        f6160.Close()
        main.Dispose()
    End Sub

    <Fact>
    Public Sub PurchaseOrderForm_OrdersTheDaysLineFromMenu1200()
        ' A purchase order line for P100: 4 at 300 gives 1200, with 120 tax, not yet ordered.
        Dim 주문 As New cls주문서 With {.주문서종류 = cls주문서종류.매입, .작업일자 = Today, .등록일시 = Now, .거래처코드 = "C9", .상품코드 = "P100",
            .단가 = 300, .수량 = 4, .수량수정여부 = "N", .부가세포함단가 = "N", .금액 = 1200, .부가세 = 120, .주문처리 = "N", .주문여부 = "N",
            .취소여부 = "N", .폐기여부 = "N", .비고 = ""}
        Assert.True(주문.write주문서레코드(DatabaseManager.cls기록종류.추가))
        Dim f = 메뉴(Of PurchaseOrderForm)("1200", "Dialog1200")
        ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btn검색").PerformClick()
        Dim s = sheet(f, "spread매입주문서")
        ' The work number is the one assigned when the line was written, and it locates the line's
        ' row in the list.
        Dim r As Integer = 행(s, cls주문서.COL_LIST.COL_작업번호, CStr(주문.작업번호))
        Assert.True(r >= 0)
        s.ActiveRowIndex = r
        툴클릭(f, "주문")
        Dim 확인 As New cls주문서
        확인.read주문서레코드("", Today, 주문.작업번호)
        ' The 주문 tool must have marked the stored line as ordered.
        Assert.Equal("Y", 확인.주문여부)
        f.Close()
    End Sub

    <Fact>
    Public Sub ProductSelectForm_HandsBackTheProductAddedWithCtrlN()
        ' The voucher screens hand their product object to 6130 and fill the line from it.
        LoggedInScreenTests.권한("6140")
        Dim 상품 As New cls상품마스터("")
        ' The form writes the chosen product into the object passed in, as the voucher screens
        ' read it.
        Dim f As New ProductSelectForm With {.m_str검색어 = "", .m_cls상품마스터 = 상품}
        f.Show()
        Application.DoEvents()
        Dim s = sheet(f, "spread상품선택")
        호출(f, "spread상품선택_LeaveCellEvent", Nothing, New FarPoint.Win.Spread.LeaveCellEventArgs(0, 0, 행(s, ProductSelectForm.COL_LIST.상품코드, "P100"), 0))
        Assert.Equal("연필", 상품.상품명)
        처리(Of QuickProductEntryForm)(Sub(q)
                                           ctl(Of TextBox)(q, "ed상품명").Text = "볼펜"
                                           ctl(Of Infragistics.Win.Misc.UltraButton)(q, "btnAppend").PerformClick()
                                       End Sub)
        ' Ctrl+N's step (Mono's KeyValue keeps the Control bit, so the key itself does not reach it here).
        호출(f, "process신규추가")
        Assert.NotEqual("", f.m_선택된상품코드)
        Assert.Equal(f.m_선택된상품코드, 상품.상품코드)
        Assert.Equal("볼펜", 상품.상품명)
    End Sub

    <Fact>
    Public Sub PurchaseOrderForm_TimerAddsAnAggregateOfTwoLinesOnce()
        Dim f = 메뉴(Of PurchaseOrderForm)("1200", "Dialog1200")
        ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btn검색").PerformClick()
        ' Two online lines of one product come in after the search; the timer merges them into one
        ' aggregate line with two relation rows, then appends the new aggregate line.
        For Each 번호 As Integer In New Integer() {901, 902}
            ' Two rows of 2 each for P35, inserted directly with today's date and the online
            ' purchase kind after the search has run.
            StartDatabaseFixture.execute("INSERT INTO " & DatabaseManager.TBLNAME_주문서_개별 & " (작업일자, 작업번호, 상품코드, 수량, 매입종류) VALUES ('" &
                Today.ToString("yyyy-MM-dd") & "', " & 번호 & ", 'P35', 2, '" & cls주문서매입종류.on_line & "')")
        Next
        호출(f, "tmr갱신_Tick", f, EventArgs.Empty)
        Dim s = sheet(f, "spread매입주문서")
        Dim n As Integer = 0
        For row As Integer = 0 To s.RowCount - 1
            If s.Cells(row, cls주문서.COL_LIST.COL_상품코드).Text = "P35" Then n += 1
        Next
        ' The two lines must end up as a single P35 row, whose online quantity is 2 + 2 = 4.
        Assert.Equal(1, n)
        Assert.Equal(4.0, CDbl(s.Cells(행(s, cls주문서.COL_LIST.COL_상품코드, "P35"), cls주문서.COL_LIST.COL_온라인수량).Text))
        f.Close()
    End Sub

    <Fact>
    Public Sub PurchaseOrderForm_AutoRefreshReadsAListedLineAgain()
        ' The timer's check of a listed line reads it again with read주문서레코드2, 분수 sums included.
        Dim 주문 As New cls주문서 With {.주문서종류 = cls주문서종류.매입, .작업일자 = Today, .등록일시 = Now, .거래처코드 = "C9", .상품코드 = "P36",
            .단가 = 300, .수량 = 2, .수량수정여부 = "N", .부가세포함단가 = "N", .금액 = 600, .부가세 = 60, .주문처리 = "N", .주문여부 = "N",
            .취소여부 = "N", .폐기여부 = "N", .비고 = ""}
        Assert.True(주문.write주문서레코드(DatabaseManager.cls기록종류.추가))
        Dim 확인 As New cls주문서
        ' Reads the line written just above back through read주문서레코드2 by today's date and its work
        ' number.
        Assert.True(확인.read주문서레코드2(g_odbcConnection, Nothing, "", Today, 주문.작업번호))
        Assert.Equal("P36", 확인.상품코드)
    End Sub
End Class
