Imports System.Reflection

''' <summary>
''' The company database of the report screen tests: a purchase of 10 pens from 다라상사 and a sale of 5
''' of them to 가나상사 (salesperson 홍길동), paid by card at a 2% fee, written through the program's own
''' classes as a voucher's lines are (ledger, purchase price, current stock).
''' </summary>
Public Class ReportScreensDatabaseFixture
    Inherits StartDatabaseFixture

    Public Sub New()
        거래처와상품()
        전표(cls전표종류.매입, "C002", 10, 800)
        전표(cls전표종류.매출, "C001", 5, 1000, True)
    End Sub

    ''' <summary>The tester logged in, with the clients 가나상사 (C001) and 다라상사 (C002) of salesperson 홍길동
    ''' and the pen P001.</summary>
    Friend Shared Sub 거래처와상품()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
        Assert.True(New frmLogin().login("tester", "pw"))
        g_작업환경.set작업일자(Today)

        For Each 코드 As String() In New String()() {New String() {"C001", "가나상사"}, New String() {"C002", "다라상사"}}
            Dim 거래처 As New cls거래처마스터("") With {.거래처코드 = 코드(0), .거래처명 = 코드(1), .상호 = 코드(1), .거래처구분 = "3", .고객담당자 = "홍길동"}
            Assert.True(거래처.write거래처마스터레코드(거래처, DatabaseManager.cls기록종류.추가))
        Next
        Dim 상품 As New cls상품마스터("") With {.상품코드 = "P001", .상품명 = "볼펜", .창고번호 = 1}
        Assert.True(상품.write상품마스터레코드(상품, DatabaseManager.cls기록종류.추가, False, False, False, False))
    End Sub

    ''' <summary>A purchase or sale of n pens with a client today, on credit or by card at a 2% fee, written
    ''' through the program's own classes as a voucher's lines are (ledger, purchase price, current stock,
    ''' the client's ledger).</summary>
    Friend Shared Sub 전표(ByVal 종류 As String, ByVal 거래처코드 As String, ByVal n수량 As Integer, ByVal d단가 As Double, Optional ByVal b카드 As Boolean = False)
        Dim b매입 As Boolean = (종류 = cls전표종류.매입)
        Dim 공급가 As Double = n수량 * d단가
        Dim 전표 As New cls전표("") With {.거래일자 = Today, .전표종류 = 종류, .전표종류명 = If(b매입, cls전표종류명.매입, cls전표종류명.매출), .전표보조종류 = "1",
            .거래처코드 = 거래처코드, .계정코드 = If(b매입, cls계정코드.상품, cls계정코드.상품매출), .공급가액 = 공급가, .부가세 = 공급가 / 10, .합계금액 = 공급가 * 1.1,
            .외상금액 = 공급가 * 1.1, .고객담당자 = "홍길동", .창고번호 = 1, .폐기여부 = "N"}
        If b카드 Then 전표.외상금액 = 0 : 전표.카드금액 = 전표.합계금액 : 전표.카드수수료율 = 2
        Assert.True(전표.write전표레코드("", 전표, DatabaseManager.cls기록종류.추가))
        Dim 분개 As New cls자동분개
        Assert.True(분개.상품관련자료기록_개별처리("", True, 전표, "P001", n수량, d단가, 공급가, 공급가 / 10, 공급가 * 1.1, ""))
        Assert.True(분개.전표관련자료기록("", 전표))
        Assert.True(분개.거래처관련자료기록("", 전표))
    End Sub
End Class

''' <summary>
''' The report screens whose logic was missing, each opened as the main menu opens it, searched over the
''' fixture's vouchers, and its Excel save refused by the licence gate (no key here). Message boxes are
''' closed by a timer and kept.
''' </summary>
Public Class ReportScreensTests
    Inherits LoggedInScreenTests
    Implements IClassFixture(Of ReportScreensDatabaseFixture)

    ''' <summary>Opens the screen of a menu key as the main menu does; it opens with no message.</summary>
    Private Shadows Function 메뉴(ByVal key As String) As Form
        Dim f As Form = MyBase.메뉴(key)
        Assert.Empty(m_대화상자)
        Return f
    End Function

    Private Shared Function sheet(ByVal f As Form, ByVal name As String) As FarPoint.Win.Spread.SheetView
        Return CType(f.Controls.Find(name, True)(0), FarPoint.Win.Spread.FpSpread).ActiveSheet
    End Function

    Private Shared Function 행(ByVal s As FarPoint.Win.Spread.SheetView, ByVal r As Integer) As String
        Dim cells As New List(Of String)
        For c As Integer = 0 To s.ColumnCount - 1
            cells.Add(s.Cells(r, c).Text)
        Next
        Return String.Join("|", cells.ToArray())
    End Function

    Private Shared Sub 호출(ByVal obj As Object, ByVal name As String, ParamArray args As Object())
        obj.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(obj, args)
    End Sub

    ''' <summary>Clicks a tool of the screen's toolbars.</summary>
    Private Shared Sub 툴(ByVal f As Form, ByVal key As String)
        Dim item As ToolStripItem = 툴찾기(f, key)
        Assert.NotNull(item)
        item.PerformClick()
        대기()
    End Sub

    Private Shared Function 툴찾기(ByVal parent As Control, ByVal key As String) As ToolStripItem
        For Each c As Control In parent.Controls
            Dim found As ToolStripItem = If(TypeOf c Is ToolStrip, 툴찾기(CType(c, ToolStrip).Items, key), 툴찾기(c, key))
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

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

    ''' <summary>The Excel save of a screen without a licence key ends in the gate's message.</summary>
    Private Sub 엑셀저장거부(ByVal f As Form)
        m_대화상자.Clear()
        툴(f, "엑셀파일로저장")
        Assert.Contains(m_대화상자, Function(s) s.Contains("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다."))
    End Sub

    <Fact>
    Public Sub Form5602_SumsTheSalesProfitByClient()
        Dim f As Form = 메뉴("5602")
        Dim s = sheet(f, "spread집계표")
        Assert.Equal(1, s.RowCount)
        Assert.Equal("홍길동|가나상사", String.Join("|", s.Cells(0, 0).Text, s.Cells(0, 1).Text))
        Assert.Equal("5,500", s.Cells(0, 13).Text)
        Assert.Equal("110", f.Controls.Find("lb카드수수료합계", True)(0).Text)
        엑셀저장거부(f)
        f.Close()
    End Sub
    <Fact>
    Public Sub Form5630_SumsTheSalesProfitBySalesperson()
        Dim f As Form = 메뉴("5630")
        Dim s = sheet(f, "spread집계표")
        Assert.True(s.RowCount >= 1, 행(s, 0))
        Assert.Equal("홍길동|볼펜", String.Join("|", s.Cells(0, 0).Text, s.Cells(0, 4).Text))
        Assert.Equal("5,500", s.Cells(0, 12).Text)
        Assert.Equal("110", f.Controls.Find("lb카드수수료합계", True)(0).Text)
        f.Close()
    End Sub
    <Fact>
    Public Sub Forms4220_4222_5606_ShowTheCardFeeAndTheProfitLessIt()
        For Each key As String In New String() {"4220", "4222", "5606"}
            Dim f As Form = 메뉴(key)
            Assert.Equal(key & "|110|990", String.Join("|", key, f.Controls.Find("lb카드수수료합계", True)(0).Text, f.Controls.Find("lb매출손익카드적용", True)(0).Text))
            f.Close()
        Next
    End Sub
    <Fact>
    Public Sub Form2510_SettlesTheWorkingDay()
        Dim f As Form = 메뉴("2510")
        Dim s = sheet(f, "spread결산")
        Assert.Equal("8,800|5,500", s.Cells(0, 1).Text & "|" & s.Cells(1, 1).Text)
        Assert.Equal("당일", s.Cells(9, 1).Text)
        엑셀저장거부(f)
        f.Close()
    End Sub

    <Fact>
    Public Sub Form2510_ComparesAPeriodWithThePeriodBeforeIt()
        Dim f As Form = 메뉴("2510")
        CType(f.Controls.Find("rb기간", True)(0), RadioButton).Checked = True
        CType(f.Controls.Find("dt시작일자", True)(0), DateTimePicker).Value = Today.AddDays(2)
        CType(f.Controls.Find("dt종료일자", True)(0), DateTimePicker).Value = Today.AddDays(2)
        호출(f, "process검색", False)
        ' The period before it runs from a month earlier up to tomorrow, so it holds today's sale.
        Assert.Equal("0|5,000", sheet(f, "spread결산").Cells(10, 1).Text & "|" & sheet(f, "spread결산").Cells(10, 2).Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Form2510_SettlesAPeriodStartingOnThe31st()
        Dim f As Form = 메뉴("2510")
        CType(f.Controls.Find("rb기간", True)(0), RadioButton).Checked = True
        CType(f.Controls.Find("dt시작일자", True)(0), DateTimePicker).Value = New Date(Today.Year, 3, 31)
        CType(f.Controls.Find("dt종료일자", True)(0), DateTimePicker).Value = New Date(Today.Year, 3, 31)
        호출(f, "process검색", False)
        Assert.Empty(m_대화상자)
        f.Close()
    End Sub

    <Fact>
    Public Sub Form2530_SettlesAllPlacesOverTheMonth()
        Dim f As Form = 메뉴("2530")
        CType(f.Controls.Find("rb월", True)(0), RadioButton).Checked = True
        호출(f, "process검색", False)
        Dim s = sheet(f, "spread결산")
        Assert.Equal("8,800|5,500", s.Cells(0, 1).Text & "|" & s.Cells(1, 1).Text)
        Assert.Equal("당월", s.Cells(6, 1).Text)
        f.Close()
    End Sub
    <Fact>
    Public Sub Form4102_ListsTheStockOfAllPlaces()
        Dim f As Form = 메뉴("4102")
        Dim s = sheet(f, "spread상품재고장")
        Assert.Equal("전체", f.Controls.Find("cb사업장", True)(0).Text)
        CType(f.Controls.Find("chk수량0포함", True)(0), CheckBox).Checked = True
        호출(f, "process검색")
        Assert.Equal(2, s.RowCount)
        Assert.Equal("볼펜|본사|5|소계", String.Join("|", s.Cells(0, 4).Text, s.Cells(0, 10).Text, s.Cells(0, 12).Text, s.Cells(1, 4).Text))
        f.Close()
    End Sub
    <Fact>
    Public Sub Form6171_AddsTheStandardGradesToTheChosenCategory()
        Dim 분류단계 As New cls상품분류단계 With {.상품분류단계 = 1, .상품분류단계명 = "대분류", .상품분류코드길이 = 3, .상품분류단계폐기여부 = "N"}
        분류단계.write상품분류단계레코드(분류단계, DatabaseManager.cls기록종류.추가)
        Dim 분류 As New cls상품분류("") With {.상품분류명 = "필기구", .상품분류단계 = 1, .상품분류상위코드 = "", .상품분류폐기여부 = "N"}
        Assert.True(분류.write상품분류레코드(분류, DatabaseManager.cls기록종류.추가))
        Dim 등급 As New cls상품가격등급("") With {.가격등급코드 = 1, .가격등급명 = "도매", .기준항목 = "1", .사용여부 = "1"}
        Assert.True(등급.write레코드())
        Dim f As Form = 메뉴("6171")
        Assert.StartsWith("6171", f.Text)
        Dim tree = CType(f.Controls.Find("utree1", True)(0), TreeView)
        tree.SelectedNode = tree.Nodes.Find(분류.상품분류코드, True)(0)
        Assert.Equal(0, sheet(f, "spread가격등급").RowCount)
        CType(f.Controls.Find("btn등급자동추가", True)(0), Button).PerformClick()
        Assert.Equal("도매", sheet(f, "spread가격등급").Cells(0, 2).Text)
        f.Close()
    End Sub
    <Fact>
    Public Sub Form5210_OpensAClientReportFromItsToolbar()
        Dim f As Form = 메뉴("5210")
        권한("5602")
        툴(f, "5602")
        Dim f5602 As Form = Application.OpenForms.OfType(Of DialogForm5602)().FirstOrDefault()
        Assert.NotNull(f5602)
        Assert.True(f5602.Visible)
        f5602.Close()
        f.Close()
    End Sub
    <Fact>
    Public Sub Form3240_ListsTheJournalWithTheClientNames()
        Dim f As Form = 메뉴("3240")
        ' The client master kept in the company database, not a separate one.
        Dim b분리 As Boolean = g_작업환경.DB분리여부_거래처마스터
        g_작업환경.DB분리여부_거래처마스터 = False
        Try
            호출(f, "process검색", False)
        Finally
            g_작업환경.DB분리여부_거래처마스터 = b분리
        End Try
        Assert.Empty(m_대화상자)
        Dim s = sheet(f, "spread분개장")
        Assert.Equal(13, s.RowCount)
        Assert.Equal("다라상사=C002|가나상사=C001", s.Cells(0, 4).Text & "|" & s.Cells(4, 4).Text)
        Assert.Equal("23,800|23,800", s.Cells(12, 7).Text & "|" & s.Cells(12, 8).Text)
        f.Close()
    End Sub
End Class
