Imports System.Reflection

''' <summary>
''' A new company database keeps its accounts through the first start's one-time patches,
''' and 3310 대차대조표 / 3320 손익계산서 draw their headings and the totals their classes close.
''' </summary>
Public Class NewDatabaseFirstStartTests
    Inherits LoggedInScreenTests
    Implements IClassFixture(Of StartDatabaseFixture)

    <Fact>
    Public Sub FirstStartPatchesLeaveTheAccountsOfANewDatabase()
        ' The main window's start after the login (its Load): the progress dialog, then initForms, which
        ' runs the one-time patches that the database has not recorded as done.
        Dim main As New frmMain
        Const flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        main.GetType().GetField("_dialog", flags).SetValue(main, New ProgressForm)
        Assert.True(CBool(main.GetType().GetMethod("initForms", flags).Invoke(main, Nothing)))
        main.Dispose()
        For Each 코드 As String In New String() {cls계정코드.상품, cls계정코드.상품매출원가, "잡손"}
            Dim 계정 As New cls계정과목("")
            Assert.True(계정.read계정과목레코드(코드, 계정))
            Assert.Equal(코드, 계정.계정코드)
        Next
    End Sub
End Class

''' <summary>
''' 3310 and 3320 opened as the main menu opens them, over a purchase of 10 pens at 800 from 다라상사 and
''' a sale of 5 at 1,000 to 가나상사, on credit, written through the program's own classes.
''' </summary>
Public Class AccountStatementsTests
    Inherits LoggedInScreenTests
    Implements IClassFixture(Of StartDatabaseFixture)

    Private Shared m_bData As Boolean = False

    Public Sub New()
        If m_bData Then Exit Sub
        m_bData = True
        ReportScreensDatabaseFixture.거래처와상품()
        ReportScreensDatabaseFixture.전표(cls전표종류.매입, "C002", 10, 800)
        ReportScreensDatabaseFixture.전표(cls전표종류.매출, "C001", 5, 1000)
    End Sub

    ''' <summary>Opens a statement's screen from the menu, searches, and gives its sheet's rows below the
    ''' heads as "label|amount" (the amount column of level-2 lines and totals).</summary>
    Private Function 보고서(ByVal key As String, ByVal spreadName As String, ByVal col잔액 As Integer, Optional ByVal b잔액0포함 As Boolean = False) As List(Of String)
        Dim f As Form = 메뉴(key)
        If b잔액0포함 Then CType(f.Controls.Find("chk잔액0포함", True)(0), CheckBox).Checked = True
        f.GetType().GetMethod("process검색", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, Nothing)
        Dim s = CType(f.Controls.Find(spreadName, True)(0), FarPoint.Win.Spread.FpSpread).ActiveSheet
        Dim 행 As New List(Of String)
        For r As Integer = 5 To s.RowCount - 1
            If s.Cells(r, 0).Text <> "" OrElse 행.Count = 0 Then 행.Add(s.Cells(r, 0).Text & "|" & s.Cells(r, col잔액).Text)
        Next
        f.Close()
        Assert.Empty(m_대화상자)
        Return 행
    End Function

    <Fact>
    Public Sub IncomeStatement3320_DrawsItsFirstHeadingAndTheLinesItsClassesClose()
        Dim 행 = 보고서("3320", "spread손익계산서", 4)
        Assert.Equal(New String() {"I.매출액|5,000", "  1.상품매출|", "II.매출원가|4,000", "  1.상품매출원가|", "III.매출총이익|1,000",
                                   "IV.판매비와관리비|", "V.영 업 이 익|1,000", "VI.영업외수익|", "VII.영업외비용|",
                                   "VIII.법인세비용차감전순손익|1,000", "IX.당기순손익|1,000", "X.주 당 손 익|"}, 행.ToArray())
    End Sub

    <Fact>
    Public Sub BalanceSheet3310_DrawsItsHeadingsAndSectionTotals()
        Dim 행 = 보고서("3310", "spread대차대조표", 2)
        Assert.Equal(New String() {"|", "자산|", "I.당좌자산|6,300", "  (1)외상매출금|5,500", "  (2)부가세대급금|800", "II.재고자산|4,000",
                                   "  (1)상품|4,000", "III.투자자산|", "IV.비유동자산|", "V.기타비유동자산|", "자 산 총 계|10,300",
                                   "부채|", "I.유동부채|9,300", "  1.외상매입금|8,800", "  2.부가세예수금|500", "II.비유동부채|",
                                   "III.기타비유동부채|", "부 채 총 계|9,300", "자본|", "I.자본금|", "II.자본잉여금|", "III.자본조정|",
                                   "IV.이익잉여금|", "자 본 총 계|", "부채와 자본 총계|9,300"}, 행.ToArray())
    End Sub

    ''' <summary>One more (zero) asset account, and the zero balances shown: the class lines and totals
    ''' run past the one page that the query's rows sized, and the report still ends in its closing totals.</summary>
    <Fact>
    Public Sub BalanceSheet3310_WithZeroBalancesRunsOnToASecondPage()
        Dim 계정 As New cls계정과목("")
        Assert.True(계정.read계정과목레코드(StartDatabaseFixture.값("select 계정코드 from " & cls계정과목.TBLNAME_계정과목 & " where 계정명='비품'"), 계정))
        계정.계정코드 = "차량운반구" : 계정.계정명 = "차량운반구" : 계정.재무제표라벨 = "차량운반구"
        Assert.True(계정.write계정과목레코드(계정, "추가"))
        Dim 행 = 보고서("3310", "spread대차대조표", 2, True)
        Assert.Contains(행, Function(l) l.EndsWith("차량운반구|"))
        Assert.Contains("자 본 총 계|", 행)
        Assert.Equal("부채와 자본 총계|9,300", 행(행.Count - 1))
    End Sub
End Class

''' <summary>
''' Journal vouchers (2130) of two and three lines, saved and one of them edited, add each line
''' once to the day and running totals, as 3005's forced close sums them from the ledger.
''' </summary>
Public Class TransferVoucherDayTotalsTests
    Inherits LoggedInScreenTests
    Implements IClassFixture(Of StartDatabaseFixture)

    ''' <summary>Debit/credit per account of a table's rows of one kind.</summary>
    Private Shared Function 합계(ByVal 표 As String, ByVal 자료종류 As String) As String
        Return StartDatabaseFixture.값("select group_concat(concat(계정코드,':',차,'/',대) order by 계정코드) from (select 계정코드, round(sum(차변금액)) 차," &
                                       " round(sum(대변금액)) 대 from " & 표 & " where 자료종류='" & 자료종류 & "' and 폐기여부='N' group by 계정코드) t")
    End Function

    ''' <summary>Opens 2130 as the voucher list 2100 does, puts "계정|차변|대변" into its lines and saves and closes.</summary>
    Private Sub 대체전표(ByVal 작업종류 As String, ByVal n전표번호 As Integer, ByVal ParamArray 행() As String)
        권한("2130")
        Dim f As New TransferVoucherForm With {.m_거래일자 = Today, .m_전표번호 = n전표번호, .m_str전표종류 = cls전표종류.대체, .m_str작업종류 = 작업종류}
        f.Show()
        Dim s = CType(f.Controls.Find("spread계정과목", True)(0), FarPoint.Win.Spread.FpSpread).ActiveSheet
        s.RowCount = 행.Length
        For r As Integer = 0 To 행.Length - 1
            Dim 칸() As String = 행(r).Split("|"c)
            s.Cells(r, 0).Text = 칸(0) : s.Cells(r, 2).Text = 칸(1) : s.Cells(r, 3).Text = 칸(2)
        Next
        CType(f.Controls.Find("btn저장후닫기", True)(0), Button).PerformClick()
        Assert.Empty(m_대화상자)
    End Sub

    <Fact>
    Public Sub JournalVoucherLinesEnterTheDayTotalsOnce()
        대체전표(DatabaseManager.cls작업종류.추가, 0, "소모품비=소모|30000|", "미지급금=미급||30000")
        대체전표(DatabaseManager.cls작업종류.추가, 0, "소모품비=소모|1000|", "현금=현금|500|", "미지급금=미급||1500")
        Assert.Equal("미급:0/31500,소모:31000/0,현금:500/0", 합계(cls계정일계.TBLNAME_계정일계, "2"))
        대체전표(DatabaseManager.cls작업종류.수정, 2, "소모품비=소모|2000|", "현금=현금|500|", "미지급금=미급||2500")
        Dim 원장 As String = 합계(cls계정원장.TBLNAME_계정원장, "0")
        Assert.Equal("미급:0/32500,소모:32000/0,현금:500/0", 원장)
        Assert.Equal(원장, 합계(cls계정일계.TBLNAME_계정일계, "2"))
        Assert.Equal(원장, 합계(cls계정일계.TBLNAME_계정일계, "4"))
    End Sub
End Class

''' <summary>
''' 2130 shows the cash account's balance at the work date when it opens, and the new one
''' after a cash voucher is saved, the same as 3010 현금출납장 shows.
''' </summary>
Public Class TransferVoucherCashTests
    Inherits LoggedInScreenTests
    Implements IClassFixture(Of StartDatabaseFixture)

    <Fact>
    Public Sub CashBalanceIsThe3010BalanceBeforeAndAfterACashVoucher()
        권한("2130")
        Dim f As New TransferVoucherForm With {.m_거래일자 = Today, .m_str전표종류 = cls전표종류.대체, .m_str작업종류 = DatabaseManager.cls작업종류.추가}
        f.Show()
        Dim 현금잔액 As Label = CType(f.Controls.Find("lb현금잔액", True)(0), Label)
        Assert.Equal("0원", 현금잔액.Text)
        Dim s = CType(f.Controls.Find("spread계정과목", True)(0), FarPoint.Win.Spread.FpSpread).ActiveSheet
        s.RowCount = 2
        s.Cells(0, 0).Text = "현금=현금" : s.Cells(0, 2).Text = "700"
        s.Cells(1, 0).Text = "미지급금=미급" : s.Cells(1, 3).Text = "700"
        CType(f.Controls.Find("btn저장후계속", True)(0), Button).PerformClick()
        Assert.Equal("700원", 현금잔액.Text)
        f.Close()
        Dim 출납장 As Form = 메뉴("3010")
        CType(출납장.Controls.Find("btn검색", True)(0), Button).PerformClick()
        Assert.Equal("현금잔액: 700", 출납장.Controls.Find("lb현잔액", True)(0).Text)
        출납장.Close()
        Assert.Empty(m_대화상자)
    End Sub

    <Fact>
    Public Sub SaveAndContinueRefusedForUnequalTotalsKeepsTheLines()
        권한("2130")
        Dim f As New TransferVoucherForm With {.m_거래일자 = Today, .m_str전표종류 = cls전표종류.대체, .m_str작업종류 = DatabaseManager.cls작업종류.추가}
        f.Show()
        Dim s = CType(f.Controls.Find("spread계정과목", True)(0), FarPoint.Win.Spread.FpSpread).ActiveSheet
        s.RowCount = 2
        s.Cells(0, 0).Text = "현금=현금" : s.Cells(0, 2).Text = "700"
        s.Cells(1, 0).Text = "미지급금=미급" : s.Cells(1, 3).Text = "500"
        CType(f.Controls.Find("btn저장후계속", True)(0), Button).PerformClick()
        Assert.Contains("차변과 대변의 합계금액이 일치하지 않습니다.", m_대화상자)
        Assert.Equal(2, s.RowCount)
        Assert.Equal("미지급금=미급", s.Cells(1, 0).Text)
        f.Dispose()
    End Sub
End Class

''' <summary>
''' A receipt voucher's ledger lines, written through the program's own classes.
''' </summary>
Public Class ReceiptVoucherLedgerTests
    Inherits LoggedInScreenTests
    Implements IClassFixture(Of StartDatabaseFixture)

    <Fact>
    Public Sub AReceiptPaidInCashAndToAnotherAccountBooksItsFreightOnce()
        ' 10,000 received: 7,000 in cash and 3,000 to 잡이익, with a freight of 2,500 credited to the receivable.
        Dim 전표 As New cls전표("") With {.거래일자 = Today, .전표종류 = cls전표종류.입금, .전표종류명 = cls전표종류명.입금, .전표보조종류 = "1",
            .거래처코드 = "C001", .계정코드 = cls계정코드.외상매출금, .계정명 = "외상매출금", .공급가액 = 10000, .합계금액 = 10000,
            .현금금액 = 7000, .상대계정코드 = cls계정코드.잡이익, .상대계정금액 = 3000, .운반비 = 2500, .폐기여부 = "N"}
        Assert.True(전표.write전표레코드("", 전표, DatabaseManager.cls기록종류.추가))
        Assert.True(New cls자동분개().전표관련자료기록("", 전표))
        Assert.Equal("12500|12500", StartDatabaseFixture.값("select concat(round(sum(차변금액)),'|',round(sum(대변금액))) from " & cls계정원장.TBLNAME_계정원장 &
            " where 자료종류='0' and 전표번호=" & 전표.전표번호))
        Assert.Empty(m_대화상자)
    End Sub
End Class
