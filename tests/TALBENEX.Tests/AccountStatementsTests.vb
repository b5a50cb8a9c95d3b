Imports System.Reflection

''' <summary>
''' Issue 21: a new company database keeps its accounts through the first start's one-time patches,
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
        Dim 상품 As New cls상품마스터("") With {.상품코드 = "P001", .상품명 = "볼펜", .창고번호 = 1}
        Assert.True(상품.write상품마스터레코드(상품, DatabaseManager.cls기록종류.추가, False, False, False, False))
        Dim 분개 As New cls자동분개
        For Each 거래 As Object() In New Object()() {New Object() {cls전표종류.매입, cls전표종류명.매입, cls계정코드.상품, 10, 800.0},
                                                    New Object() {cls전표종류.매출, cls전표종류명.매출, cls계정코드.상품매출, 5, 1000.0}}
            Dim 공급가 As Double = CInt(거래(3)) * CDbl(거래(4))
            Dim 전표 As New cls전표("") With {.거래일자 = Today, .전표종류 = CStr(거래(0)), .전표종류명 = CStr(거래(1)), .전표보조종류 = "1",
                .거래처코드 = "C001", .계정코드 = CStr(거래(2)), .공급가액 = 공급가, .부가세 = 공급가 / 10, .합계금액 = 공급가 * 1.1,
                .외상금액 = 공급가 * 1.1, .창고번호 = 1, .폐기여부 = "N"}
            Assert.True(전표.write전표레코드("", 전표, DatabaseManager.cls기록종류.추가))
            Assert.True(분개.상품관련자료기록_개별처리("", True, 전표, "P001", CInt(거래(3)), CDbl(거래(4)), 공급가, 공급가 / 10, 공급가 * 1.1, ""))
            Assert.True(분개.전표관련자료기록("", 전표))
        Next
    End Sub

    ''' <summary>Opens a statement's screen from the menu, searches, and gives its sheet's rows below the
    ''' heads as "label|amount" (the amount column of level-2 lines and totals).</summary>
    Private Function 보고서(ByVal key As String, ByVal spreadName As String, ByVal col잔액 As Integer) As List(Of String)
        Dim 권한 As New cls사용권한("") With {.화면번호 = key, .사용자아이디 = "tester", .사용권한모든권한 = "Y", .사용권한조회 = "Y",
            .사용권한인쇄 = "Y", .사용거부 = "N"}
        권한.write레코드(DatabaseManager.cls작업종류.추가)
        Dim main As New frmMain
        main.launch화면(key)
        대기()
        Dim f As Form = CType(GetType(Dialog).GetField("Dialog" & key).GetValue(Nothing), Form)
        f.GetType().GetMethod("process검색", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, Nothing)
        Dim s = CType(f.Controls.Find(spreadName, True)(0), FarPoint.Win.Spread.FpSpread).ActiveSheet
        Dim 행 As New List(Of String)
        For r As Integer = 5 To s.RowCount - 1
            If s.Cells(r, 0).Text <> "" OrElse 행.Count = 0 Then 행.Add(s.Cells(r, 0).Text & "|" & s.Cells(r, col잔액).Text)
        Next
        f.Close()
        main.Dispose()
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
End Class
