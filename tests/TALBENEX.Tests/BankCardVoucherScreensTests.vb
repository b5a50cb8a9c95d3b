Imports System.Reflection

''' <summary>
''' The company database of the screen tests: StartDatabaseFixture's, with a bank, the program's icon
''' beside the test host.
''' </summary>
Public Class ScreenDatabaseFixture
    Inherits StartDatabaseFixture
    ''' <summary>
    ''' Destination of the icon copy, kept in a field so that Dispose deletes exactly the file the
    ''' constructor wrote next to Application.StartupPath.
    ''' </summary>
    Private ReadOnly m_strIcon As String = IO.Path.Combine(Application.StartupPath, "TALBENEX.ICO")

    Public Sub New()
        ' The icon is copied from the test output folder (BaseDirectory) to the startup folder.
        ' Overwrite is True, so a file left by an earlier run does not make File.Copy throw.
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TALBENEX.ICO"), m_strIcon, True)
        ' One bank is written for the whole class. The 계좌 helper takes the first entry of the
        ' loaded bank list (cb.Items(0)), so that list must not be empty.
        Dim 은행 As New cls은행 With {.은행코드 = "04", .은행명 = "국민은행", .폐기여부 = "N"}
        은행.write레코드("", DatabaseManager.cls기록종류.추가)
    End Sub

    ''' <summary>
    ''' The base fixture is disposed first, then the copied icon is removed.
    ''' </summary>
    Public Overrides Sub Dispose()
        MyBase.Dispose()
        IO.File.Delete(m_strIcon)
    End Sub
End Class

''' <summary>
''' The voucher, bank-account and card screens, each opened where the program opens it (a
''' menu key or the calling screen) against a company database of their own. A dialog
''' that the program shows modally is driven from Application.Idle while its caller waits.
''' </summary>
Public Class BankCardVoucherScreensTests
    Implements IClassFixture(Of ScreenDatabaseFixture), IDisposable

    ''' <summary>
    ''' Shared, so it lives as long as the process and not one test instance. xUnit builds a new
    ''' instance for each test, so the constructor runs before every test. HashSet.Add returns False
    ''' for a screen number already seen, so each permission record is added only once rather than
    ''' once per test.
    ''' </summary>
    Private Shared ReadOnly 권한화면 As New HashSet(Of String)

    ''' <summary>The program's error dialogs (disErrMsg) met during a test: closed at once, and failing the test.</summary>
    Private ReadOnly m_오류 As New List(Of String)
    ''' <summary>
    ''' Idle handler that watches for error dialogs. On each Idle it takes the first visible
    ''' MessageDialog among the open forms, records its message (plus the exception text when there
    ''' is one, after a line feed) and closes it. Exit For limits it to one dialog per Idle; any
    ''' further dialog is handled on the next Idle.
    ''' </summary>
    Private ReadOnly m_오류감시 As EventHandler = Sub(s As Object, e As EventArgs)
                                                       For Each f As Form In Application.OpenForms
                                                           If TypeOf f Is MessageDialog AndAlso f.Visible Then
                                                               Dim d As MessageDialog = CType(f, MessageDialog)
                                                               m_오류.Add(d.m_strMsg & If(d.Exception Is Nothing, "", vbLf & d.Exception.ToString()))
                                                               f.Close()
                                                               Exit For
                                                           End If
                                                       Next
                                                   End Sub

    ''' <summary>
    ''' xUnit disposes the test instance after each test. The handler is removed before the assert,
    ''' so a failing test does not leave it hooked to Application.Idle for the tests after it. The
    ''' failure message joins every recorded error with line feeds.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveHandler Application.Idle, m_오류감시
        Assert.True(m_오류.Count = 0, String.Join(vbLf, m_오류))
    End Sub

    ''' <summary>
    ''' Taking the fixture as a parameter makes xUnit build the database once for the class and
    ''' share it. The error watcher is hooked first, so an error dialog raised during login is also
    ''' recorded.
    ''' </summary>
    Public Sub New(ByVal fixture As ScreenDatabaseFixture)
        AddHandler Application.Idle, m_오류감시
        Assert.True(New frmLogin().login("tester", "pw"))
        g_작업환경.set작업일자(Today)
        g_작업환경.b단일계좌사용 = False
        ' The screens whose permissions the tests need. For each one not yet in 권한화면, the tester
        ' gets every right with 사용거부 "N".
        For Each 화면번호 As String In New String() {"2010", "2100", "2120", "2140", "2310", "2330", "3020", "6200", "6300", "6310", "6400"}
            If 권한화면.Add(화면번호) Then
                Dim 권한 As New cls사용권한("") With {.화면번호 = 화면번호, .사용자아이디 = "tester", .사용권한모든권한 = "Y",
                    .사용권한추가 = "Y", .사용권한수정 = "Y", .사용권한폐기 = "Y", .사용권한조회 = "Y", .사용권한인쇄 = "Y", .사용거부 = "N"}
                ' Asserted, so a failed write stops the test here and not later on some screen.
                Assert.True(권한.write레코드(DatabaseManager.cls작업종류.추가))
            End If
        Next
    End Sub

#Region "helpers"
    ''' <summary>Runs act on the first visible form that fits, once the program waits for input.</summary>
    Private Shared Sub 처리(ByVal fits As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        ' h starts as Nothing so the lambda can refer to itself in RemoveHandler. The handler must
        ' be registered before the step that opens a modal form: ShowDialog blocks the test, and
        ' only the dialog's message loop raises Idle. For example, the 6200 test registers the
        ' handler for BankAccountEditForm, then calls process추가, which opens the form.
        Dim h As EventHandler = Nothing
        h = Sub(s As Object, e As EventArgs)
                Dim found As Form = Nothing
                For Each f As Form In Application.OpenForms
                    ' OpenForms order decides which form is taken when several fit.
                    If f.Visible AndAlso fits(f) Then found = f : Exit For
                Next
                ' When nothing fits yet, the handler stays hooked and looks again on the next
                ' Idle.
                If found Is Nothing Then Exit Sub
                ' Unhooked before act runs, so act runs once. act may pump messages, for example
                ' by clicking a button that shows another dialog, and that would raise Idle again.
                RemoveHandler Application.Idle, h
                act(found)
            End Sub
        AddHandler Application.Idle, h
    End Sub

    ''' <summary>
    ''' Typed overload: a form fits when it is a T, and act receives it already cast.
    ''' </summary>
    Private Shared Sub 처리(Of T As Form)(ByVal act As Action(Of T))
        처리(Function(f) TypeOf f Is T, Sub(f) act(CType(f, T)))
    End Sub

    ''' <summary>Answers the next message box with Yes.</summary>
    Private Shared Sub 예()
        처리(Function(f) f.GetType().Name = "MessageBoxForm",
             Sub(f)
                 ' The message box type is matched by its name string. "&" is removed from the
                 ' English caption so a mnemonic such as "&Yes" still matches. The Korean caption
                 ' is tested as it stands. Exit Sub stops after the first click.
                 For Each b As Button In 찾기(Of Button)(f)
                     If b.Text.Replace("&", "").StartsWith("Yes") Or b.Text.StartsWith("예") Then b.PerformClick() : Exit Sub
                 Next
             End Sub)
    End Sub

    ''' <summary>
    ''' Depth-first search: each child is checked, then its descendants, before the next sibling.
    ''' The parent itself is never included, and an empty list is returned when nothing matches.
    ''' </summary>
    Private Shared Function 찾기(Of T As Control)(ByVal parent As Control) As List(Of T)
        Dim list As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then list.Add(CType(c, T))
            list.AddRange(찾기(Of T)(c))
        Next
        Return list
    End Function

    ''' <summary>
    ''' Returns the first open form of type T, or Nothing. Callers use it right after a step that
    ''' shows the form modelessly.
    ''' </summary>
    Private Shared Function 열린화면(Of T As Form)() As T
        For Each f As Form In Application.OpenForms
            If TypeOf f Is T Then Return CType(f, T)
        Next
        Return Nothing
    End Function

    Private Shared Function ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        ' Find searches all descendants. When no control has the name, indexing (0) on the empty
        ' array throws IndexOutOfRangeException.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' The named FpSpread is cast like any other control; the active sheet is the one the screen
    ''' fills.
    ''' </summary>
    Private Shared Function sheet(ByVal f As Form, ByVal name As String) As FarPoint.Win.Spread.SheetView
        Return ctl(Of FarPoint.Win.Spread.FpSpread)(f, name).ActiveSheet
    End Function

    ''' <summary>Clicks the tool of the given key on the screen's toolbar, as the user does.</summary>
    Private Shared Sub 툴클릭(ByVal f As Form, ByVal key As String)
        ' Every ToolStrip under the form is searched in depth-first order, and this includes
        ' MenuStrip, which derives from ToolStrip. The first item found is clicked. When no strip
        ' has it, the test fails with the key in the message.
        For Each strip As ToolStrip In 찾기(Of ToolStrip)(f)
            Dim item As ToolStripItem = 툴찾기(strip.Items, key)
            If item IsNot Nothing Then item.PerformClick() : Exit Sub
        Next
        Assert.True(False, key & " is not on the toolbar")
    End Sub

    ''' <summary>
    ''' Matches the item's Name, not its caption. It recurses into drop-down items, so a tool nested
    ''' inside a menu or split button is found. The first match in depth-first order wins.
    ''' </summary>
    Private Shared Function 툴찾기(ByVal items As ToolStripItemCollection, ByVal key As String) As ToolStripItem
        For Each item As ToolStripItem In items
            If item.Name = key Then Return item
            If TypeOf item Is ToolStripDropDownItem Then
                Dim found As ToolStripItem = 툴찾기(CType(item, ToolStripDropDownItem).DropDownItems, key)
                If found IsNot Nothing Then Return found
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>Calls a screen's own (private) process step, as its menu or key does.</summary>
    Private Shared Sub 호출(ByVal obj As Object, ByVal name As String, ParamArray args As Object())
        ' A public or non-public instance method is looked up by name. A missing name makes
        ' GetMethod return Nothing, so the call fails with NullReferenceException, and an
        ' overloaded name makes it throw AmbiguousMatchException. Exceptions thrown inside the
        ' method come back wrapped in TargetInvocationException.
        obj.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(obj, args)
    End Sub

    ''' <summary>
    ''' The first row whose cell text equals text exactly becomes the active row. Screens that act
    ''' on the selected row, such as the 3020 balance edit or the 6300 discard, read this row.
    ''' </summary>
    Private Shared Sub 행선택(ByVal s As FarPoint.Win.Spread.SheetView, ByVal col As Integer, ByVal text As String)
        For row As Integer = 0 To s.RowCount - 1
            If s.Cells(row, col).Text = text Then s.ActiveRowIndex = row : Exit Sub
        Next
        Assert.True(False, text & " is not listed")
    End Sub

    ''' <summary>
    ''' Compares the displayed cell text exactly, so amounts must be written with their thousands
    ''' separators (e.g. "10,700").
    ''' </summary>
    Private Shared Function 행있음(ByVal s As FarPoint.Win.Spread.SheetView, ByVal col As Integer, ByVal text As String) As Boolean
        For row As Integer = 0 To s.RowCount - 1
            If s.Cells(row, col).Text = text Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Prefix match on the item text. Passing "400-1=" picks the account 400-1 and cannot match an
    ''' item such as "400-10=…", which a bare "400-1" would.
    ''' </summary>
    Private Shared Sub 콤보선택(ByVal cb As ComboBox, ByVal 앞부분 As String)
        For i As Integer = 0 To cb.Items.Count - 1
            If CStr(cb.Items(i)).StartsWith(앞부분) Then cb.SelectedIndex = i : Exit Sub
        Next
        Assert.True(False, 앞부분 & " is not offered")
    End Sub

    ''' <summary>A bank account of the first bank and deposit kind, with its opening balance.</summary>
    Private Shared Sub 계좌(ByVal str계좌번호 As String, Optional ByVal d기초잔액 As Double = 0)
        ' Throwaway combo boxes receive the bank and deposit-kind lists. The first item of each is
        ' split with getSplitValue, taking the part at index 1, so the bank written by the fixture
        ' is the one used.
        Dim cb As New ComboBox, cb종류 As New ComboBox
        cls은행.load은행리스트("", cb)
        cls예금종류.load예금종류("", cb종류)
        Dim c As New cls은행계좌("") With {.은행코드 = cls공통.getSplitValue(cb.Items(0), 1), .예금종류 = cls공통.getSplitValue(cb종류.Items(0), 1),
                                          .계좌번호 = str계좌번호, .계좌명 = "계좌" & str계좌번호, .예금주 = "", .전화번호 = "", .비고 = "", .폐기여부 = "N"}
        Dim n As Integer
        ' n is passed to get신규개설번호 and then formatted to two digits, e.g. 3 becomes "03".
        c.get신규개설번호(c.은행코드, n)
        c.개설번호 = Format(n, "00")
        Assert.True(c.write은행계좌레코드("", c, DatabaseManager.cls기록종류.추가))
        ' The opening balance is written only when it is non-zero. 계좌("400-2") therefore leaves
        ' the account without an opening-balance record.
        If d기초잔액 <> 0 Then
            c.기초잔액.계좌번호 = str계좌번호 : c.기초잔액.입금액 = d기초잔액 : c.기초잔액.출금액 = 0
            Assert.True(c.기초잔액.write기초잔액())
        End If
    End Sub

    ''' <summary>
    ''' Cash deposit voucher dated today whose cash amount equals its total. The 2310 and 2330 tests
    ''' find it by its 적요 text.
    ''' </summary>
    Private Shared Function 입금전표(ByVal d금액 As Double, ByVal str적요 As String) As cls전표
        Dim 전표 As New cls전표("") With {.거래일자 = Today, .전표종류 = cls전표종류.입금, .전표종류명 = cls전표종류명.입금,
                                         .전표보조종류 = "1", .계정코드 = cls계정코드.현금, .합계금액 = d금액, .현금금액 = d금액, .적요 = str적요, .폐기여부 = "N"}
        Assert.True(전표.write전표레코드("", 전표, DatabaseManager.cls기록종류.추가))
        Return 전표
    End Function
#End Region

    <Fact>
    Public Sub BankAccountEditForm_AddsAnAccountToTheList6200()
        Dim frm As New frmMain
        ' BankAccountEditForm opens modally from process추가. The handler is registered first, and
        ' it fills the form and writes it while process추가 waits.
        frm.launch화면("6200")
        처리(Of BankAccountEditForm)(Sub(f)
                                         ctl(Of ComboBox)(f, "cb은행명").SelectedIndex = 0
                                         ctl(Of ComboBox)(f, "cb예금종류").SelectedIndex = 0
                                         ctl(Of TextBox)(f, "ed계좌번호").Text = "100-200-300"
                                         ctl(Of TextBox)(f, "ed계좌명").Text = "운영자금"
                                         ' Typed with a thousands separator; the stored 입금액 is
                                         ' asserted as 500000.0 below.
                                         ctl(Of TextBox)(f, "ed기초잔액").Text = "500,000"
                                         ctl(Of Button)(f, "btnWrite").PerformClick()
                                     End Sub)
        호출(Dialog6200, "process추가")

        Dim c As New cls은행계좌("")
        Assert.True(c.get은행계좌레코드("", "100-200-300", c))
        Assert.Equal("운영자금", c.계좌명)
        Assert.Equal(500000.0, c.기초잔액.입금액)
        ' After process추가 returns, the 6200 list must already show the new account.
        Assert.True(행있음(sheet(Dialog6200, "spread은행계좌"), BankAccountForm.COL_계좌번호, "100-200-300"))
        Dialog6200.Close()
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub OpeningBalanceForm_WritesTheBalanceOfTheAccountChosenIn3020()
        계좌("300-1", 1000)
        Dim frm As New frmMain
        frm.launch화면("3020")
        호출(Dialog3020, "process검색")
        행선택(sheet(Dialog3020, "spread은행계좌"), BankBalanceForm.COL_계좌번호, "300-1")
        처리(Of OpeningBalanceForm)(Sub(f)
                                        ' The editor opens with the balance written by 계좌("300-1",
                                        ' 1000), shown as "1,000".
                                        Assert.Equal("1,000", ctl(Of TextBox)(f, "ed기초잔액").Text)
                                        ctl(Of TextBox)(f, "ed기초잔액").Text = "2,500,000"
                                        ctl(Of Button)(f, "btnWrite").PerformClick()
                                    End Sub)
        호출(Dialog3020, "process기초잔액수정")

        Dim 내역 As New cls은행계좌내역("")
        내역.get기초잔액("", "300-1")
        Assert.Equal(2500000.0, 내역.입금액)
        Dialog3020.Close()
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub TransactionHistoryForm_ListsTheLinesOfTheAccountChosenIn3020()
        계좌("300-2", 10000)
        ' A deposit line of 700 for an account opened with 10,000. The history should show the
        ' carried-over row and then 10,000 + 700 = 10,700 in the running-balance column (column
        ' 6).
        Dim 내역 As New cls은행계좌내역("") With {.거래일자 = Today, .자료종류 = "0", .전표번호 = 1, .전표종류 = cls전표종류.입금,
                                                 .계좌번호 = "300-2", .적요 = "이자 입금", .입금액 = 700, .비고 = ""}
        Assert.True(내역.write계좌내역레코드(내역, DatabaseManager.cls기록종류.추가))
        Dim frm As New frmMain
        frm.launch화면("3020")
        호출(Dialog3020, "process검색")
        행선택(sheet(Dialog3020, "spread은행계좌"), BankBalanceForm.COL_계좌번호, "300-2")
        툴클릭(Dialog3020, "거래내역조회")

        ' The 거래내역조회 tool shows the history form modelessly, so the form is found right after the
        ' click instead of through 처리.
        Dim hist As TransactionHistoryForm = 열린화면(Of TransactionHistoryForm)()
        ctl(Of Button)(hist, "btn검색").PerformClick()
        Dim lines = sheet(hist, "spread예금출납장")
        Assert.Equal("이월", lines.Cells(0, 3).Text)
        Assert.Equal("10,000", lines.Cells(0, 6).Text)
        Assert.Equal("이자 입금", lines.Cells(1, 3).Text)
        Assert.Equal("10,700", lines.Cells(1, 6).Text)
        hist.Close()
        Dialog3020.Close()
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub CardListForm_AddsACardWithItsOpeningBalanceThrough6310AndDiscardsIt()
        Dim frm As New frmMain
        frm.launch화면("6300")
        Application.DoEvents()
        처리(Of CreditCardForm)(Sub(f)
                                    ctl(Of TextBox)(f, "ed카드번호").Text = "9410-0001"
                                    ctl(Of TextBox)(f, "ed카드명").Text = "법인카드"
                                    ctl(Of TextBox)(f, "ed기초잔액").Text = "30000"
                                    ctl(Of TextBox)(f, "ed승인전화번호").Text = "1544-0000"
                                    ctl(Of TextBox)(f, "ed가맹점번호").Text = "77001"
                                    ctl(Of Control)(f, "btnAppend").Select()
                                    CType(ctl(Of Control)(f, "btnAppend"), Button).PerformClick()
                                    CType(ctl(Of Control)(f, "btnCancel"), Button).PerformClick()
                                End Sub)
        툴클릭(Dialog6300, "추가")
        Dim cards = sheet(Dialog6300, "spread신용카드")
        ' Column 2 holds the card number and column 12 holds the merchant number typed as 77001.
        Assert.True(행있음(cards, 2, "9410-0001"))
        Assert.True(행있음(cards, 12, "77001"))
        Assert.Equal("N", StartDatabaseFixture.값("select 폐기여부 from " & cls신용카드.TBLNAME_신용카드 & " where 카드번호='9410-0001'"))
        ' The opening balance of 30000 is stored as a card line with 자료종류 '1'.
        Assert.Equal(30000.0, CDbl(StartDatabaseFixture.값("select 거래금액 from " & cls카드내역.TBLNAME_카드내역 & " where 카드번호='9410-0001' and 자료종류='1'")))

        행선택(cards, 2, "9410-0001")
        예()
        툴클릭(Dialog6300, "폐기")
        ' The discarded card leaves the list, but its record stays with 폐기여부 "Y".
        Assert.False(행있음(cards, 2, "9410-0001"))
        Assert.Equal("Y", StartDatabaseFixture.값("select 폐기여부 from " & cls신용카드.TBLNAME_신용카드 & " where 카드번호='9410-0001'"))
        Dialog6300.Close()
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub BankTransferForm_PostsATransferFromTheVoucherList2100()
        계좌("400-1", 100000)
        계좌("400-2")
        Dim frm As New frmMain
        frm.launch화면("2100")
        ' 2100 opens its voucher editors through process전표 (the tool 계좌이체 calls it).
        호출(Dialog2100, "process전표", cls전표종류.계좌이체, DatabaseManager.cls작업종류.추가)
        ' process전표 shows the transfer editor modelessly, so it is found among the open forms
        ' right away.
        Dim f As BankTransferForm = 열린화면(Of BankTransferForm)()
        콤보선택(ctl(Of ComboBox)(f, "cb출금계좌"), "400-1=")
        콤보선택(ctl(Of ComboBox)(f, "cb입금계좌"), "400-2=")
        ctl(Of TextBox)(f, "ed이체금액").Text = "30,000"
        ctl(Of TextBox)(f, "ed송금수수료").Text = "500"
        ctl(Of Button)(f, "btn저장후닫기").PerformClick()

        ' Expected postings: 400-1 pays out the 30,000 transfer plus the 500 fee, a total of
        ' 30,500, while 400-2 receives 30,000 only. The voucher is stored with type '22', and the
        ' receiving account is in its 어음번호 column.
        Assert.Equal("1", StartDatabaseFixture.값("select count(*) from " & cls전표.TBLNAME_전표 & " where 전표종류='22' and 계좌번호='400-1' and 어음번호='400-2' and 은행금액=30000"))
        Assert.Equal(30500.0, CDbl(StartDatabaseFixture.값("select sum(출금액) from " & cls은행계좌내역.TBLNAME_계좌내역 & " where 계좌번호='400-1' and 자료종류='0'")))
        Assert.Equal(30000.0, CDbl(StartDatabaseFixture.값("select sum(입금액) from " & cls은행계좌내역.TBLNAME_계좌내역 & " where 계좌번호='400-2' and 자료종류='0'")))
        Dialog2100.Close()
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub VoucherForms2120And2140_SplitATypedTotalIntoSupplyAndVat()
        Dim frm As New frmMain
        frm.launch화면("2100")
        For Each 종류 As String In New String() {cls전표종류.매출, cls전표종류.사업장출고}
            호출(Dialog2100, "process전표", 종류, DatabaseManager.cls작업종류.추가)
            ' 매출 opens PurchaseSalesVoucherForm2 and 사업장출고 opens InterBranchEntryForm. Both are
            ' shown modelessly by process전표.
            Dim f As Form = If(종류 = cls전표종류.매출, CType(열린화면(Of PurchaseSalesVoucherForm2)(), Form), 열린화면(Of InterBranchEntryForm)())
            Application.DoEvents()
            ctl(Of CheckBox)(f, "chk부가세계산").Checked = True
            ctl(Of TextBox)(f, "ed합계금액").Text = "11,000"
            ' With 부가세계산 checked, a typed total of 11,000 must split into a supply value of 10,000
            ' and VAT of 1,000 (11,000 / 1.1 = 10,000, and the remainder is VAT).
            Assert.Equal("10,000|1,000", ctl(Of TextBox)(f, "ed공급가액").Text & "|" & ctl(Of TextBox)(f, "ed부가세").Text)
            If 종류 = cls전표종류.매출 Then 예() ' 2120 asks before it drops the typed amounts
            f.Close()
        Next
        Dialog2100.Close()
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub DialogForm2310_ListsTheDaysVouchers()
        입금전표(15000, "거래일보 입금")
        Dim frm As New frmMain
        frm.launch화면("2310")
        ctl(Of Button)(Dialog2310, "btn검색").PerformClick()
        ' Column 5 of the daily voucher list holds the 적요 of the voucher written above.
        Assert.True(행있음(sheet(Dialog2310, "spread전표일보"), 5, "거래일보 입금"))
        Dialog2310.Close()
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub DialogForm2330_ListsTheDaysCashVouchers()
        입금전표(16000, "현금일보 입금")
        Dim frm As New frmMain
        frm.launch화면("2330")
        ctl(Of Button)(Dialog2330, "btn검색").PerformClick()
        ' In the cash daily list, the 적요 is in column 4.
        Assert.True(행있음(sheet(Dialog2330, "spread현금일보"), 4, "현금일보 입금"))
        Dialog2330.Close()
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub DialogForm2330_ClosesTheDayWhenTheNextMonthHasTheSameDayNumber()
        ' Two vouchers a year back, on 5 January and 5 February, with amounts of month × 1000
        ' (1,000 and 2,000). The two dates share the day number 5 but lie in different months.
        For Each 일자 As Date In New Date() {New Date(Today.Year - 1, 1, 5), New Date(Today.Year - 1, 2, 5)}
            Dim 전표 As New cls전표("") With {.거래일자 = 일자, .전표종류 = cls전표종류.입금, .전표종류명 = cls전표종류명.입금, .전표보조종류 = "1",
                .계정코드 = cls계정코드.현금, .합계금액 = 일자.Month * 1000, .현금금액 = 일자.Month * 1000, .적요 = "현금일보 일계", .폐기여부 = "N"}
            Assert.True(전표.write전표레코드("", 전표, DatabaseManager.cls기록종류.추가))
        Next
        Dim frm As New frmMain
        frm.launch화면("2330")
        ctl(Of DateTimePicker)(Dialog2330, "dt시작일자").Value = New Date(Today.Year - 1, 1, 5)
        ctl(Of DateTimePicker)(Dialog2330, "dt종료일자").Value = New Date(Today.Year - 1, 2, 5)
        ctl(Of Button)(Dialog2330, "btn검색").PerformClick()
        Dim s = sheet(Dialog2330, "spread현금일보")
        Dim 일계 As New List(Of String)
        For row As Integer = 0 To s.RowCount - 1
            ' Each day's subtotal row reads "일계" in column 4 and carries its amount in column 7.
            If s.Cells(row, 4).Text = "일계" Then 일계.Add(s.Cells(row, 7).Text)
        Next
        ' Exactly two subtotals, one per date. If the two dates were treated as the same day,
        ' there would be one subtotal row, or the amounts would differ from 1,000 and 2,000.
        Assert.Equal("1,000|2,000", String.Join("|", 일계.ToArray()))
        Dialog2330.Close()
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Sets a public or non-public instance field by reflection. A missing field name makes
    ''' GetField return Nothing, so SetValue fails with NullReferenceException.
    ''' </summary>
    Private Shared Sub 필드설정(ByVal obj As Object, ByVal name As String, ByVal value As Object)
        obj.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(obj, value)
    End Sub

    <Fact>
    Public Sub DialogForm2010_TurnsAnApprovedPurchaseIntoAPurchaseVoucher()
        ' A purchase with approve_def "0" and no voucher number yet; buy_no 7 is the value the
        ' list is searched for.
        Dim buy As New clsBuy("") With {.buy_date = Today.ToString("yyyyMMdd"), .buy_no = 7, .cust_code = "", .cash_amt = 11000, .tot_vat = 1000,
                                        .remarks = "일괄매입", .approve_def = "0", .cancel_def = "0"}
        Assert.True(buy.write레코드(DatabaseManager.cls기록종류.추가))
        Dim frm As New frmMain
        frm.launch화면("2010")
        Dim list = sheet(Dialog2010, "spread매입전표리스트")
        행선택(list, DialogForm2010.COL_LIST.매입번호, "7")
        ' The approval cell takes "True" through its Formula, and the row is marked as edited in
        ' 수정여부.
        list.Cells(list.ActiveRowIndex, DialogForm2010.COL_LIST.승인).Formula = "True"
        list.Cells(list.ActiveRowIndex, DialogForm2010.COL_LIST.수정여부).Text = "True"
        툴클릭(Dialog2010, "일괄처리")

        ' Reloaded after the batch: it must now be approved ("1"), carry a voucher number, and
        ' that voucher must be a purchase voucher dated today.
        buy.get레코드()
        Assert.Equal("1", buy.approve_def)
        Assert.NotEqual(0, buy.slip_no)
        Assert.Equal(cls전표종류.매입, StartDatabaseFixture.값("select 전표종류 from " & cls전표.TBLNAME_전표 & " where 전표번호=" & buy.slip_no & " and 거래일자='" & Today.ToString("yyyy-MM-dd") & "'"))
        Dialog2010.Close()
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub GroupForm_AddsAnAccountGroupFrom6400()
        Dim frm As New frmMain
        frm.launch화면("6400")
        툴클릭(Dialog6400, "6450")
        Dim f As GroupForm = 열린화면(Of GroupForm)()
        Application.DoEvents()
        툴클릭(f, "추가")
        Dim groups = sheet(f, "spread계정그룹")
        ' The 추가 tool appends a row at the end, so the new row is RowCount - 1.
        groups.Cells(groups.RowCount - 1, 0).Text = "G9"
        groups.Cells(groups.RowCount - 1, 1).Text = "기타그룹"
        툴클릭(f, "기록")
        Assert.Equal("기타그룹", StartDatabaseFixture.값("select 그룹식별자 from " & cls계정그룹식별자.TBLNAME_계정그룹식별자 & " where 그룹식별자코드='G9'"))
        f.Close()
        Dialog6400.Close()
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub CategoryForm_AddsAnAccountClassFrom6400()
        Dim frm As New frmMain
        frm.launch화면("6400")
        툴클릭(Dialog6400, "6420")
        Dim f As CategoryForm = 열린화면(Of CategoryForm)()
        Application.DoEvents()
        툴클릭(f, "추가")
        Dim classes = sheet(f, "spread계정대분류")
        ' As in the group test, the added row is the last one.
        classes.Cells(classes.RowCount - 1, 0).Text = "99"
        classes.Cells(classes.RowCount - 1, 1).Text = "예비분류"
        툴클릭(f, "기록")
        Assert.Equal("예비분류", StartDatabaseFixture.값("select 계정대분류명 from " & cls계정대분류.TBLNAME_계정대분류 & " where 계정대분류='99'"))
        f.Close()
        Dialog6400.Close()
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub AccountSubjectForm2_OffersTheSaveOfAnEditedAccountByTheEditRightAndNeverItsAdd()
        ' 6410 opened to edit an editable account: with only the add right on 6410 the tester may not
        ' save it; the administrator, with the add and edit rights, may save it but not add it again.
        Dim 계정 As New cls계정과목("")
        ' An existing account is read first so every column of the record is filled. Only the
        ' code, names, internal code and the editable flag are then changed.
        Assert.True(계정.read계정과목레코드("현금", 계정))
        계정.계정코드 = "시험계정" : 계정.계정명 = "시험계정" : 계정.내부계정코드 = "11999" : 계정.수정가능여부 = "Y"
        Assert.True(계정.write계정과목레코드(계정, "추가"))
        For Each 사용자 As String In New String() {"tester", 관리자ID()}
            Dim 권한 As New cls사용권한("") With {.화면번호 = "6410", .사용자아이디 = 사용자, .사용권한추가 = "Y",
                .사용권한수정 = If(사용자 = "tester", "N", "Y"), .사용거부 = "N"}
            Assert.True(권한.write레코드(DatabaseManager.cls작업종류.추가))
            ' The current worker switches, so the form reads this user's rights for 6410 when it
            ' is shown.
            g_작업환경.작업자아이디 = 사용자
            Dim f As New AccountSubjectForm2 With {.m_str작업종류 = DatabaseManager.cls작업종류.수정, .m_str계정코드 = "시험계정"}
            f.Show()
            Application.DoEvents()
            Assert.False(ctl(Of Control)(f, "btnAppend").Enabled)
            ' Saving is enabled only for the user with the edit right; the add button stays
            ' disabled for both users.
            Assert.Equal(사용자 <> "tester", ctl(Of Control)(f, "btnWrite").Enabled)
            f.Close()
        Next
        ' 6310 keeps the same rule for an edited card.
        Dim 카드 As New cls신용카드("") With {.카드구분 = cls카드구분.판매, .카드번호 = "9410-0113", .카드명 = "법인카드", .카드소유자 = "", .거래은행코드 = "",
                                             .거래개설번호 = "", .승인전화번호 = "", .가맹점번호 = "", .비고 = "", .폐기여부 = "N"}
        Assert.True(카드.write신용카드레코드(카드, DatabaseManager.cls기록종류.추가))
        ' The clerk holds only the add right on 6310, so editing an existing card must not offer a
        ' save.
        Assert.True(New cls사용권한("") With {.화면번호 = "6310", .사용자아이디 = "clerk", .사용권한추가 = "Y", .사용거부 = "N"}.write레코드(DatabaseManager.cls작업종류.추가))
        g_작업환경.작업자아이디 = "clerk"
        Dim c As New CreditCardForm With {.m_str작업종류 = DatabaseManager.cls작업종류.수정, .m_str카드구분 = cls카드구분.판매, .m_str카드번호 = "9410-0113"}
        c.Show()
        Application.DoEvents()
        Assert.False(ctl(Of Control)(c, "btnWrite").Enabled)
        c.Close()
        ' g_작업환경 is global, so the tester is restored for the steps and tests that follow.
        g_작업환경.작업자아이디 = "tester"
    End Sub

    ''' <summary>
    ''' Shared counter: each 접수 call raises it, giving 901, 902, … So receipt numbers stay distinct
    ''' across all the tests in the process.
    ''' </summary>
    Private Shared m_n접수 As Integer = 900

    Private Shared Function AS접수(ByVal str거래처코드 As String, ByVal str접수내용 As String) As clsAS관리대장
        Dim 대장 As New clsAS관리대장("")
        With 대장
            .init검색조건()
            m_n접수 += 1
            .접수일자 = Today : .접수시간 = Now : .접수전표번호 = m_n접수 : .접수번호 = "AS-" & .접수전표번호
            .거래처코드 = str거래처코드 : .거래처명 = "고객" & str거래처코드 : .접수내용 = str접수내용
        End With
        Assert.True(대장.write레코드())
        ' Read back so the returned object carries the stored ID, which later queries filter on.
        Assert.True(대장.read레코드(대장.접수일자, 대장.접수전표번호))
        Return 대장
    End Function

    <Fact>
    Public Sub ReceiptForm_PrintsTheReceiptOfTheCaseIn2200()
        Dim 대장 = AS접수("C001", "화면이 켜지지 않음")
        g_작업환경.AS접수증_b미리보기여부 = False
        Dim ledger As New AfterSalesLedgerForm
        필드설정(ledger, "m_대장", 대장)
        sheet(ledger, "spread관리대장").RowCount = 1
        호출(ledger, "process접수증")
        ' Printing marks the case's 접수증출력여부 as "Y".
        Assert.Equal("Y", StartDatabaseFixture.값("select 접수증출력여부 from " & clsAS관리대장.TBLNAME_AS관리대장 & " where ID=" & 대장.ID))
        ledger.Dispose()
    End Sub

    <Fact>
    Public Sub ReceiptForm_PrintsTheCaseOfTheSelectedRowIn2200()
        Dim 앞 = AS접수("C001", "전원 불량")
        Dim 뒤 = AS접수("C001", "액정 파손")
        Dim 앞ID As Long = 앞.ID
        g_작업환경.AS접수증_b미리보기여부 = False
        Dim ledger As New AfterSalesLedgerForm
        ' The first case was loaded by an earlier action, then the user selected the second row.
        필드설정(ledger, "m_대장", 앞)
        Dim cases = sheet(ledger, "spread관리대장")
        cases.RowCount = 2
        cases.SetValue(0, clsAS관리대장.COL_LIST.ID, 앞ID)
        cases.SetValue(1, clsAS관리대장.COL_LIST.ID, 뒤.ID)
        ' The second row is active while m_대장 still holds the first case. Only the active row's
        ' case may be marked as printed.
        cases.ActiveRowIndex = 1
        호출(ledger, "process접수증")
        Assert.Equal("Y", StartDatabaseFixture.값("select 접수증출력여부 from " & clsAS관리대장.TBLNAME_AS관리대장 & " where ID=" & 뒤.ID))
        Assert.NotEqual("Y", StartDatabaseFixture.값("select 접수증출력여부 from " & clsAS관리대장.TBLNAME_AS관리대장 & " where ID=" & 앞ID))
        ledger.Dispose()
    End Sub

    <Fact>
    Public Sub Frm2201_ListsTheCasesOfTheClientOf2210()
        AS접수("C002", "소음 발생")
        AS접수("C003", "다른 고객")
        Dim 목록 As New List(Of String)
        처리(Of frm2201)(Sub(f)
                             ctl(Of Button)(f, "btn검색").PerformClick()
                             Dim cases = sheet(f, "spread관리대장")
                             For row As Integer = 0 To cases.RowCount - 1
                                 목록.Add(cases.Cells(row, clsAS관리대장.COL_LIST.접수내용).Text)
                             Next
                             f.Close()
                         End Sub)
        ' As 2210 (AfterSalesVoucherForm.process거래처AS이력) opens it for the client of its voucher.
        Dim dlg As New frm2201 With {.m_str거래처코드 = "C002", .m_strCallerID = "2210"}
        dlg.ShowDialog()
        ' Cases of other clients, including the C001 cases added by other tests through the shared
        ' counter, must not be listed.
        Assert.Equal(New String() {"소음 발생"}, 목록.ToArray())
    End Sub

    <Fact>
    Public Sub AccountSearchForm_PicksAProductFor9531()
        ' Both rows have 볼트 in FCNAME, but one is a product and the other a client. The single
        ' result row asserted below means only the product is offered.
        ScreenDatabaseFixture.execute("CREATE TABLE BTOACC (FCIDNO varchar(20), FCOIDNO varchar(20), FCSORT varchar(40), FCCODE varchar(20), FCNAME varchar(60)," &
                                     " FCACCSORT varchar(20), FCBIGO varchar(60), FCRESDATE varchar(10), FCDELDATE varchar(10), FNBEGJAN double, FNCURJAN double)")
        ScreenDatabaseFixture.execute("INSERT INTO BTOACC VALUES ('P001','','','부품','육각볼트','단일상품','','','',0,0), ('C001','','','','볼트상사','거래처','','','',0,0)")
        ' The viewer's own connection (a dBase folder in the field) points at the test database here.
        g_장돌환경.m_Conn = New Odbc.OdbcConnection("DRIVER={MySQL ODBC 3.51 Driver};SERVER=127.0.0.1;PORT=3306;DATABASE=" & ScreenDatabaseFixture.DB명 & ";UID=talbenex;PWD=talbenex")
        ' Opened before Try, so the Finally closes it whether or not the checks pass.
        g_장돌환경.m_Conn.Open()
        Try
            Dim ledger As New StockLedgerForm
            필드설정(ledger, "m_bDoEvents", True)
            ctl(Of Control)(ledger, "sed품명").Text = "볼트"
            처리(Of AccountSearchForm)(Sub(f)
                                           ctl(Of Button)(f, "btn검색").PerformClick()
                                           Assert.Equal(1, sheet(f, "spread계정").RowCount)
                                           호출(f, "process선택")
                                       End Sub)
            ' The private KeyDown handler is called directly with Enter and no sender. That opens
            ' the search dialog, which the handler registered above drives to pick P001.
            ledger.GetType().GetMethod("sed품명_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ledger, New Object() {Nothing, New KeyEventArgs(Keys.Enter)})
            Assert.Equal("P001", ledger.m_str품번)
            Assert.Equal("육각볼트", ledger.m_str품명)
            ledger.Dispose()
        Finally
            g_장돌환경.closeConn()
        End Try
    End Sub

    <Fact>
    Public Sub BankTransactionForm_KeepsTheVouchersBankLinesFor2110()
        계좌("500-1")
        ' The editor is never shown. The combo boxes become DropDown because a DropDownList box
        ' ignores Text values that are not among its items.
        Dim editor As New VoucherEntryForm
        editor.m_str작업종류 = DatabaseManager.cls작업종류.추가
        For Each name As String In New String() {"cb거래처코드", "cb계정코드", "cb계좌번호"}
            ctl(Of ComboBox)(editor, name).DropDownStyle = ComboBoxStyle.DropDown
        Next
        ctl(Of ComboBox)(editor, "cb거래처코드").Text = "자사=C100"
        ctl(Of ComboBox)(editor, "cb계정코드").Text = "현금=" & cls계정코드.현금
        ' The cast to Object makes Value a late-bound call on a control whose type this code does
        ' not name.
        CType(ctl(Of Control)(editor, "ucb전표종류"), Object).Value = cls전표종류.입금
        ctl(Of TextBox)(editor, "ed전표번호").Text = "55"
        ctl(Of TextBox)(editor, "ed합계금액").Text = "12,000"
        ctl(Of TextBox)(editor, "ed은행금액").Text = "12,000"
        처리(Of BankTransactionForm)(Sub(f)
                                         Dim lines = sheet(f, "spread계좌내역")
                                         Assert.Equal("12,000", lines.Cells(0, BankTransactionForm.COL_금액).Text)
                                         Dim 계좌들 = CType(lines.Columns(BankTransactionForm.COL_계좌번호).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).Items
                                         lines.Cells(0, BankTransactionForm.COL_계좌번호).Text = Array.Find(계좌들, Function(x) x IsNot Nothing AndAlso x.StartsWith("500-1="))
                                         ctl(Of Button)(f, "btnWrite").PerformClick()
                                     End Sub)
        호출(editor, "process은행금액")
        ' After the write, the bank line sits in the temp table under voucher 55. The editor's
        ' account combo also shows the chosen account.
        Assert.Equal(12000.0, CDbl(StartDatabaseFixture.값("select 입금액 from " & cls은행계좌내역.TBLNAME_계좌내역임시 & " where 계좌번호='500-1' and 전표번호=55")))
        Assert.StartsWith("500-1=", ctl(Of ComboBox)(editor, "cb계좌번호").Text)
        editor.Dispose()
    End Sub

    <Fact>
    Public Sub CardAmountForm_KeepsTheStoredLinesWhenARowHasNoCard()
        Dim 카드 As New cls신용카드("") With {.카드구분 = cls카드구분.판매, .카드번호 = "9410-0112", .카드명 = "법인카드", .카드소유자 = "", .거래은행코드 = "",
                                             .거래개설번호 = "", .승인전화번호 = "", .가맹점번호 = "", .비고 = "", .폐기여부 = "N"}
        Assert.True(카드.write신용카드레코드(카드, DatabaseManager.cls기록종류.추가))
        ' One stored temp card line of 12000 for voucher 57, the line the form loads in edit mode.
        Dim 내역 As New cls카드내역("") With {.거래일자 = Today, .전표번호 = 57, .전표종류 = cls전표종류.매출, .거래처코드 = "", .카드구분 = cls카드구분.판매,
            .카드번호 = "9410-0112", .카드거래종류 = cls카드거래종류.거래, .적요 = "", .거래금액 = 12000, .비고 = "", .입출금여부 = "N", .폐기여부 = "N"}
        Assert.True(내역.write카드내역임시레코드(내역, DatabaseManager.cls기록종류.추가))
        ' Every message box is answered: No where it asks, else its only button.
        Dim 답 As EventHandler = Sub(s As Object, e As EventArgs)
                                    For Each mb As Form In Application.OpenForms
                                        If mb.Visible AndAlso mb.GetType().Name = "MessageBoxForm" Then
                                            Dim bs As List(Of Button) = 찾기(Of Button)(mb)
                                            Dim no As Button = bs.Find(Function(x) x.Text.Replace("&", "").StartsWith("No") Or x.Text.StartsWith("아니"))
                                            ' A box without a No button gets its first button
                                            ' clicked, so nothing blocks the modal loop.
                                            If no Is Nothing Then no = bs(0)
                                            no.PerformClick()
                                            Exit Sub
                                        End If
                                    Next
                                End Sub
        AddHandler Application.Idle, 답
        Dim f As New CardAmountForm With {.m_str작업종류 = DatabaseManager.cls작업종류.수정, .m_거래일자 = Today, .m_전표번호 = 57,
            .m_전표종류 = cls전표종류.매출, .m_전표종류명 = cls전표종류명.매출, .m_카드거래종류 = cls카드거래종류.거래, .m_d카드금액 = 12000}
        처리(Of CardAmountForm)(Sub(dlg)
                                    ' A blank row above the stored one: its card number is refused on writing.
                                    sheet(dlg, "spread카드내역").Rows.Add(0, 1)
                                    ctl(Of Button)(dlg, "btnWrite").PerformClick()
                                    ctl(Of Button)(dlg, "btnCancel").PerformClick()
                                End Sub)
        ' The answering handler is removed even if ShowDialog throws. Otherwise it would keep
        ' answering the message boxes of later tests.
        Try
            f.ShowDialog()
        Finally
            RemoveHandler Application.Idle, 답
        End Try
        ' The stored line must remain exactly once, neither removed nor duplicated, after the
        ' refused write.
        Assert.Equal("1", StartDatabaseFixture.값("select count(*) from " & cls카드내역.TBLNAME_카드내역임시 & " where 전표번호=57 and 카드번호='9410-0112' and 거래금액=12000"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub VoucherEntryForm_CopiesTheVouchersBankAndCardLinesUnderTheNewNumber()
        ' As 2110 does when a saved voucher takes another number (VoucherEntryForm.SetupAndSaving.vb): its lines go
        ' to the temp tables under the new number, on MySQL too.
        Dim 내역 As New cls은행계좌내역("") With {.거래일자 = Today, .자료종류 = "0", .전표번호 = 71, .전표종류 = cls전표종류.입금,
                                                 .계좌번호 = "500-3", .적요 = "이체 입금", .입금액 = 3000, .비고 = ""}
        Assert.True(내역.write계좌내역레코드(내역, DatabaseManager.cls기록종류.추가))
        Dim 카드내역 As New cls카드내역("") With {.거래일자 = Today, .자료종류 = "0", .전표번호 = 71, .전표종류 = cls전표종류.출금, .거래처코드 = "",
            .카드구분 = cls카드구분.판매, .카드번호 = "9410-0071", .카드거래종류 = "1", .적요 = "주유비", .거래금액 = 7000, .비고 = "", .폐기여부 = "N"}
        Assert.True(카드내역.write카드내역레코드(카드내역, DatabaseManager.cls기록종류.추가))

        ' Voucher 71's bank and card lines are copied under number 72. Each sum below must match
        ' the single line copied.
        Assert.True(cls은행계좌내역.copy계좌내역레코드(Today, 71, 72))
        Assert.True(cls카드내역.copy카드내역레코드(Today, 71, 72))
        Assert.Equal(3000.0, CDbl(StartDatabaseFixture.값("select sum(입금액) from " & cls은행계좌내역.TBLNAME_계좌내역임시 & " where 계좌번호='500-3' and 전표번호=72")))
        Assert.Equal(7000.0, CDbl(StartDatabaseFixture.값("select sum(거래금액) from " & cls카드내역.TBLNAME_카드내역임시 & " where 카드번호='9410-0071' and 전표번호=72")))
    End Sub

    <Fact>
    Public Sub DiscardForm_GivesTheReasonOnlyWhenConfirmed()
        처리(Of DiscardForm)(Sub(f)
                                 ctl(Of TextBox)(f, "ed폐기사유").Text = "중복 입력"
                                 ctl(Of Button)(f, "btn확인").PerformClick()
                             End Sub)
        ' As 2100 and 2102 (process폐기) ask before they discard a voucher and add the reason to 비고.
        Dim dlg As New DiscardForm
        dlg.ShowDialog()
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so m_b진행 and the
        ' reason box can still be read afterwards.
        Assert.True(dlg.m_b진행)
        Assert.Equal("중복 입력", ctl(Of TextBox)(dlg, "ed폐기사유").Text)

        처리(Of DiscardForm)(Sub(f) ctl(Of Button)(f, "btn취소").PerformClick())
        dlg = New DiscardForm
        dlg.ShowDialog()
        ' Cancelling leaves m_b진행 False. A fresh form is used so the first dialog's state cannot
        ' carry over.
        Assert.False(dlg.m_b진행)
    End Sub
End Class
