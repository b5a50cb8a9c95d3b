' Builds a settlement report for a chosen day, month or period and shows it next to the matching
' earlier period in the spread sheet spread결산. When the form first activates, and on each search,
' set검색기간 turns the radio buttons into the report type and date range. 집계및표시 then runs the daily
' close, aggregates the current period into m_당일결산 and the comparison period into a local object,
' and writes goods, results and balance figures with their differences. Flag cells in the sheet
' decide whether some amounts are shown or taken out of the totals. m_bDoEvents keeps the control
' handlers idle while the form is loading or the aggregation is running.
Partial Public Class SettlementReportForm
    Inherits System.Windows.Forms.Form

#Region "화면 공통변수"
    ''' <summary>
    ''' Used as the screen ID for permission lookup, window title, status updates, error messages
    ''' and the aggregation calls.
    ''' </summary>
    Public SCR_ID As String = "2510-일결산보고서"   ' 호출하는 화면이 바꿔 넣을 수 있다.
    ' Caller로부터 받는 인수사항 -------------------------------------------------------------- '
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set by the caller before loading, so initForms can pick the initial report type. 집계및표시 later
    ''' overwrites it with the current report type.
    ''' </summary>
    Public m_str작업종류 As String = ""
    ''' <summary>
    ''' If left at the Date default (year 1), initForms uses the work date from g_작업환경 instead.
    ''' </summary>
    Public m_dt기준일 As Date

    ' 공통사항 -------------------------------------------------------------------------------- '
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' Gate for the event handlers: False during Load so that radio CheckedChanged events raised by
    ''' initForms do nothing. Set True once loading finishes and again at the end of each
    ''' aggregation.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Makes the first Activated event maximize the form and run the initial search once only.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    ''' <summary>
    ''' Created with an empty screen ID. setAuthority fills in the screen and user and reads the
    ''' record before any of the have…권한 checks are used.
    ''' </summary>
    Private m_사용권한 As New cls사용권한("")

    ' 화면 로직변수 --------------------------------------------------------------------------- '
    Private m_당일결산 As New 결산보고서.cls결산보고서
    ''' <summary>
    ''' Reset together with m_당일결산 at the start of each aggregation.
    ''' </summary>
    Private m_전일결산 As New 결산보고서.cls결산보고서

    ' spread결산의 실적 행: 영업외 비용, 경상이익
    Private Const ROW_실적_영업외비용 As Integer = 16
    ''' <summary>
    ''' These two row numbers must match the result block's layout, where row 15 is non-operating
    ''' income (written as a literal) and row 16 is the row just after it.
    ''' </summary>
    Private Const ROW_실적_경상이익 As Integer = 17
#End Region


    ''' <summary>
    ''' Returns True only when the daily close, both aggregations, the sheet reset and every cell
    ''' write finish without an early exit or exception. b매출원가재계산 is passed only to the
    ''' current-period aggregation; the comparison period is always aggregated with False.
    ''' </summary>
    Public Function 집계및표시(Optional ByVal b매출원가재계산 As Boolean = False) As Boolean
        Dim fm As ProgressForm
        Dim dt전일 As DateTime
        Dim dt전일마지막날짜 As DateTime
        Dim n부가세율 As Double

        집계및표시 = False

        ' A fresh object on every call, holding the comparison period (previous day, previous
        ' month or the earlier span) that each current figure is set against.
        Dim 전기결산 As New 결산보고서.cls결산보고서()
        fm = New ProgressForm

        ' The VAT rate is a percentage and is turned into a multiplier: a rate of 10 gives (10 +
        ' 100) / 100 = 1.1.
        n부가세율 = g_작업환경.d부가세율  '부가세율

        n부가세율 = (n부가세율 + 100.0) / 100.0

        Try
            ' Stamps the current time into the screen-saver start time before the long run.
            g_작업환경.화면보호기_시작시간 = DateTime.Now
            Me.Cursor = Cursors.WaitCursor
            Dim bTrue당기금액세액포함 As Boolean = False

            ' Copies the current report type back into m_str작업종류, so it reflects the last
            ' aggregation rather than the caller's value.
            m_str작업종류 = m_당일결산.보고서종류

            ' The combined daily close over the selected range must succeed first. On failure Exit
            ' Try skips all aggregation, and the function returns False after the cleanup below
            ' End Try.
            If New cls계정일계(SCR_ID).일마감_종합(SCR_ID, dt시작일자.Value, dt종료일자.Value, _
                                                  False, StatusBar2) = False Then Exit Try

            ' Processes pending window messages and pauses for 200 ms before the progress form is
            ' shown.
            Application.DoEvents()
            Threading.Thread.Sleep(200)

            fm.setMsg("결산자료 집계 중입니다." & vbCrLf & "잠시만 기다려 주십시오.", False, False)
            fm.Show()
            Application.DoEvents()

            Dim year1 As Integer
            Dim month1 As Integer
            Dim day1 As Integer
            Dim year2 As Integer
            Dim month2 As Integer
            ' cnt counts the months the selected range spans. It stays 1 unless the period branch
            ' below computes it.
            Dim cnt As Integer = 1

            ' Both objects are reset so figures from a previous search cannot carry into this one.
            m_당일결산.init()
            m_전일결산.init()

            m_당일결산.시작일자 = dt시작일자.Value
            m_당일결산.종료일자 = dt종료일자.Value

            year1 = dt시작일자.Value.Year
            month1 = dt시작일자.Value.Month
            day1 = dt시작일자.Value.Day

            Select Case m_당일결산.보고서종류
                ' Daily reports need no date work here; the previous day is taken from dt당일
                ' further down.
                Case "1"
                    '일별결산...

                Case "2"
                    ' Monthly: steps back one month, wrapping from month 1 to month 12 of the
                    ' previous year. The comparison runs from the 1st to the last day of that
                    ' month, e.g. a start in month 1 compares with all 31 days of month 12 of the
                    ' prior year.
                    If month1 > 1 Then
                        month2 = month1 - 1
                        year2 = year1
                    Else
                        month2 = 12
                        year2 = year1 - 1
                    End If
                    dt전일 = DateTime.Parse(Format(year2, "0000") & "-" & Format(month2, "00") & "-" & "01")
                    dt전일마지막날짜 = DateTime.Parse(Format(year2, "0000") & "-" & Format(month2, "00") & "-" & _
                                                        Format(DateTime.DaysInMonth(year2, month2), "00"))
                Case Else
                    ' Period: cnt is the number of calendar months touched. For example, start
                    ' month 11 and end month 2 of the next year give 12 - 11 + 1 + 2 = 4.
                    If dt시작일자.Value.Year = dt종료일자.Value.Year Then
                        cnt = dt종료일자.Value.Month - dt시작일자.Value.Month + 1
                    Else
                        cnt = 12 - dt시작일자.Value.Month + 1 + dt종료일자.Value.Month
                    End If

                    ' Steps the start month back by cnt months, wrapping into the prior year. For
                    ' example, start month 3 with cnt = 3 gives 3 - 3 = 0, so month2 = 12 of the
                    ' previous year. The same day is kept, clamped to that month's length, and the
                    ' comparison ends the day before the current start.
                    If month1 - cnt >= 1 Then
                        month2 = month1 - cnt
                        year2 = year1
                    Else
                        month2 = 12 + (month1 - cnt)
                        year2 = year1 - 1
                    End If
                    dt전일 = DateTime.Parse(Format(year2, "0000") & "-" & Format(month2, "00") & "-" & _
                                            Format(Math.Min(day1, DateTime.DaysInMonth(year2, month2)), "00"))
                    dt전일마지막날짜 = dt시작일자.Value.Subtract(TimeSpan.FromDays(1))
                    ' Set only in this branch. The second Select below aggregates the comparison
                    ' period for the period type only when it is True.
                    bTrue당기금액세액포함 = True  '입출금내역은 전월에서 집계해온다...
            End Select

            ' Aggregates the current range. Only this call gets the cost-of-sales recalculation
            ' flag.
            If m_당일결산.집계처리(SCR_ID, b매출원가재계산) = False Then Exit Try

            ' Shows the voucher count of the current aggregation with thousands separators.
            lb전표개수.Text = Format(m_당일결산.전표.전표개수, "#,##0")

            ' This is the day before the start. The daily case uses it as both start
            ' and end of the previous period.
            Dim dt당일 As DateTime = dt시작일자.Value.Subtract(TimeSpan.FromDays(1))

            Select Case m_당일결산.보고서종류
                ' Daily: the comparison is the single day before the start date.
                Case "1"      '당일집계

                    전기결산.시작일자 = dt당일
                    전기결산.종료일자 = dt당일

                    If 전기결산.집계처리(SCR_ID, False) = False Then Exit Try

                    ' Rows 9 and 19 are the header rows of the results block and the balance
                    ' block. Columns 1 and 5 label the current period and columns 2 and 6 the
                    ' comparison period.
                    spread결산.ActiveSheet.Cells(9, 1).Text = "당일"
                    spread결산.ActiveSheet.Cells(9, 2).Text = "전일"
                    spread결산.ActiveSheet.Cells(9, 5).Text = "당일"
                    spread결산.ActiveSheet.Cells(9, 6).Text = "전일"

                    spread결산.ActiveSheet.Cells(19, 1).Text = "당일"
                    spread결산.ActiveSheet.Cells(19, 2).Text = "전일"
                    spread결산.ActiveSheet.Cells(19, 5).Text = "당일"
                    spread결산.ActiveSheet.Cells(19, 6).Text = "전일"

                Case "2"      '1개월 집계
                    전기결산.시작일자 = dt전일
                    전기결산.종료일자 = dt전일마지막날짜

                    If 전기결산.집계처리(SCR_ID, False) = False Then Exit Try

                    spread결산.ActiveSheet.Cells(9, 1).Text = "당월"
                    spread결산.ActiveSheet.Cells(9, 2).Text = "전월"
                    spread결산.ActiveSheet.Cells(9, 5).Text = "당월"
                    spread결산.ActiveSheet.Cells(9, 6).Text = "전월"

                    spread결산.ActiveSheet.Cells(19, 1).Text = "당월"
                    spread결산.ActiveSheet.Cells(19, 2).Text = "전월"
                    spread결산.ActiveSheet.Cells(19, 5).Text = "당월"
                    spread결산.ActiveSheet.Cells(19, 6).Text = "전월"

                Case Else   '기간별 집계
                    ' Comparison figures for the period type come from the range computed in the
                    ' first Select: the same number of months back, ending the day before the
                    ' start.
                    If bTrue당기금액세액포함 = True Then
                        전기결산.시작일자 = dt전일
                        전기결산.종료일자 = dt전일마지막날짜

                        If 전기결산.집계처리(SCR_ID, False) = False Then Exit Try
                    End If

                    ' Headers are "당" or "전" plus the trimmed name typed in ed명칭, which initForms
                    ' sets to "기간".
                    spread결산.ActiveSheet.Cells(9, 1).Text = "당" & Trim(ed명칭.Text)
                    spread결산.ActiveSheet.Cells(9, 2).Text = "전" & Trim(ed명칭.Text)
                    spread결산.ActiveSheet.Cells(9, 5).Text = "당" & Trim(ed명칭.Text)
                    spread결산.ActiveSheet.Cells(9, 6).Text = "전" & Trim(ed명칭.Text)

                    spread결산.ActiveSheet.Cells(19, 1).Text = "당" & Trim(ed명칭.Text)
                    spread결산.ActiveSheet.Cells(19, 2).Text = "전" & Trim(ed명칭.Text)
                    spread결산.ActiveSheet.Cells(19, 5).Text = "당" & Trim(ed명칭.Text)
                    spread결산.ActiveSheet.Cells(19, 6).Text = "전" & Trim(ed명칭.Text)
            End Select

            ' Must run after the header texts are written and before any figure is filled. It
            ' clears only numeric cells, so the new headers and the item names survive.
            If initSpread() = False Then Exit Try

            ' mise holds the amount to display for a row that can be hidden. The two need… values
            ' hold the amount taken out of the totals when that row is hidden. All three are
            ' reused section by section.
            Dim mise As Double = 0.0

            Dim need미수금지움 As Double = 0.0
            Dim need미지급금지움 As Double = 0.0

            Dim n매출원가 As Double = 0.0
            Dim n전일매출원가 As Double = 0.0

            With spread결산.ActiveSheet
                '상품 매입/매출/사업장입고/출고 입력
                .Cells(0, 2).Text = cls작업환경.format_internal(m_당일결산.상품.상품매입계.공급가)
                .Cells(0, 3).Text = cls작업환경.format_internal(m_당일결산.상품.상품매입계.부가세)
                .Cells(0, 1).Text = cls작업환경.format_internal(m_당일결산.상품.상품매입계.합계금액)
                .Cells(0, 4).Text = cls작업환경.format_internal(m_당일결산.상품.상품매입계.외상)
                .Cells(0, 5).Text = cls작업환경.format_internal(m_당일결산.상품.상품매입계.현금)
                .Cells(0, 6).Text = cls작업환경.format_internal(m_당일결산.상품.상품매입계.은행)
                .Cells(0, 7).Text = cls작업환경.format_internal(m_당일결산.상품.상품매입계.카드)
                .Cells(0, 8).Text = cls작업환경.format_internal(m_당일결산.상품.상품매입계.어음)

                .Cells(1, 2).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출계.공급가)
                .Cells(1, 3).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출계.부가세)
                .Cells(1, 1).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출계.합계금액)
                .Cells(1, 4).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출계.외상)
                .Cells(1, 5).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출계.현금)
                .Cells(1, 6).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출계.은행)
                .Cells(1, 7).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출계.카드)
                .Cells(1, 8).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출계.어음)

                'AS선출고 부분추가
                .Cells(2, 2).Text = cls작업환경.format_internal(m_당일결산.상품.AS선출고계.공급가)
                .Cells(2, 3).Text = cls작업환경.format_internal(m_당일결산.상품.AS선출고계.부가세)
                .Cells(2, 1).Text = cls작업환경.format_internal(m_당일결산.상품.AS선출고계.합계금액)
                .Cells(2, 4).Text = cls작업환경.format_internal(m_당일결산.상품.AS선출고계.외상)
                .Cells(2, 5).Text = cls작업환경.format_internal(m_당일결산.상품.AS선출고계.현금)
                .Cells(2, 6).Text = cls작업환경.format_internal(m_당일결산.상품.AS선출고계.은행)
                .Cells(2, 7).Text = cls작업환경.format_internal(m_당일결산.상품.AS선출고계.카드)
                .Cells(2, 8).Text = cls작업환경.format_internal(m_당일결산.상품.AS선출고계.어음)

                ' Cost of sales and gross profit appear twice: column 1 scaled by the VAT
                ' multiplier, column 2 as stored. With a multiplier of 1.1, a cost of 1,000 shows
                ' as 1,100 and 1,000.
                .Cells(4, 1).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출원가.매출원가 * n부가세율)
                .Cells(5, 1).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출원가.매출이익 * n부가세율)

                .Cells(4, 2).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출원가.매출원가)
                .Cells(5, 2).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출원가.매출이익)

                ' Row 6 is gross profit less the card fee (tax-exclusive amount), on the same two
                ' bases as rows 4 and 5.
                .Cells(6, 1).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출원가.매출이익 * n부가세율 - _
                                                    m_당일결산.상품.상품매출계.카드수수료세액미포함 * n부가세율)
                .Cells(6, 2).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출원가.매출이익 - _
                                                    m_당일결산.상품.상품매출계.카드수수료세액미포함)

                .Cells(7, 2).Text = cls작업환경.format_internal(m_당일결산.상품.사업장입고계.공급가)
                .Cells(7, 3).Text = cls작업환경.format_internal(m_당일결산.상품.사업장입고계.부가세)
                .Cells(7, 1).Text = cls작업환경.format_internal(m_당일결산.상품.사업장입고계.합계금액)
                .Cells(7, 4).Text = cls작업환경.format_internal(m_당일결산.상품.사업장입고계.외상)
                .Cells(7, 5).Text = cls작업환경.format_internal(m_당일결산.상품.사업장입고계.현금)
                .Cells(7, 6).Text = cls작업환경.format_internal(m_당일결산.상품.사업장입고계.은행)
                .Cells(7, 7).Text = cls작업환경.format_internal(m_당일결산.상품.사업장입고계.카드)
                .Cells(7, 8).Text = cls작업환경.format_internal(m_당일결산.상품.사업장입고계.어음)

                .Cells(8, 2).Text = cls작업환경.format_internal(m_당일결산.상품.사업장출고계.공급가)
                .Cells(8, 3).Text = cls작업환경.format_internal(m_당일결산.상품.사업장출고계.부가세)
                .Cells(8, 1).Text = cls작업환경.format_internal(m_당일결산.상품.사업장출고계.합계금액)
                .Cells(8, 4).Text = cls작업환경.format_internal(m_당일결산.상품.사업장출고계.외상)
                .Cells(8, 5).Text = cls작업환경.format_internal(m_당일결산.상품.사업장출고계.현금)
                .Cells(8, 6).Text = cls작업환경.format_internal(m_당일결산.상품.사업장출고계.은행)
                .Cells(8, 7).Text = cls작업환경.format_internal(m_당일결산.상품.사업장출고계.카드)
                .Cells(8, 8).Text = cls작업환경.format_internal(m_당일결산.상품.사업장출고계.어음)
            End With


            '실적자료 입력............................
            n매출원가 = m_당일결산.상품.상품매출원가.매출원가

            ' The comparison object supplies its own cost of sales, computed by its own
            ' aggregation.
            n전일매출원가 = 전기결산.상품.상품매출원가.매출원가

            ' Replaces the result cost of sales with the goods figure, then rebuilds the profit
            ' chain in order. For example, sales 1,000 and cost 600 give gross profit 400; with
            ' SG&A 250, operating profit is 150; with non-operating income 20 and expense 5,
            ' ordinary profit is 165.
            m_당일결산.실적.상품매출원가 = n매출원가
            m_당일결산.실적.상품매출이익 = m_당일결산.실적.상품매출액 - m_당일결산.실적.상품매출원가

            m_당일결산.실적.영업이익 = m_당일결산.실적.상품매출이익 - m_당일결산.실적.판매비와관리비
            m_당일결산.실적.경상이익 = m_당일결산.실적.영업이익 + _
                                        m_당일결산.실적.영업외수익 - _
                                        m_당일결산.실적.영업외비용

            전기결산.실적.상품매출원가 = n전일매출원가
            전기결산.실적.상품매출이익 = 전기결산.실적.상품매출액 - 전기결산.실적.상품매출원가

            전기결산.실적.영업이익 = 전기결산.실적.상품매출이익 - 전기결산.실적.판매비와관리비
            전기결산.실적.경상이익 = 전기결산.실적.영업이익 + _
                                        전기결산.실적.영업외수익 - _
                                        전기결산.실적.영업외비용

            ' These flags come from the current period's cells. The comparison column and the
            ' difference column reuse them rather than reading the cells again.
            Dim b영업외수익금액 As Boolean = True
            Dim b영업외비용금액 As Boolean = True

            With spread결산.ActiveSheet
                .Cells(10, 1).Text = cls작업환경.format_internal(m_당일결산.실적.상품매출액)
                .Cells(11, 1).Text = cls작업환경.format_internal(m_당일결산.실적.상품매출원가)
                .Cells(12, 1).Text = cls작업환경.format_internal(m_당일결산.실적.상품매출이익)
                .Cells(13, 1).Text = cls작업환경.format_internal(m_당일결산.실적.판매비와관리비)
                .Cells(14, 1).Text = cls작업환경.format_internal(m_당일결산.실적.영업이익)
                ' Row 15 column 0 holding "False" hides non-operating income: the row shows 0, and
                ' the income is removed from ordinary profit. With the numbers above, 165 becomes
                ' 145.
                If .Cells(15, 0).Text = "False" Then
                    b영업외수익금액 = False
                    mise = 0.0
                    need미수금지움 = m_당일결산.실적.영업외수익
                Else
                    mise = m_당일결산.실적.영업외수익
                    need미수금지움 = 0.0
                End If
                .Cells(15, 1).Text = cls작업환경.format_internal(mise)
                ' 경상이익 itself stays intact; only the _임시 copy is adjusted and displayed.
                m_당일결산.실적.경상이익_임시 = m_당일결산.실적.경상이익
                m_당일결산.실적.경상이익_임시 -= need미수금지움

                ' Same rule for non-operating expense, but a hidden expense is added back. If both
                ' rows are hidden, the displayed ordinary profit equals operating profit (150 in
                ' the example).
                If .Cells(ROW_실적_영업외비용, 0).Text = "False" Then
                    b영업외비용금액 = False
                    mise = 0.0
                    need미지급금지움 = m_당일결산.실적.영업외비용
                Else
                    mise = m_당일결산.실적.영업외비용
                    need미지급금지움 = 0.0
                End If
                .Cells(ROW_실적_영업외비용, 1).Text = cls작업환경.format_internal(mise)
                m_당일결산.실적.경상이익_임시 += need미지급금지움

                .Cells(ROW_실적_경상이익, 1).Text = cls작업환경.format_internal(m_당일결산.실적.경상이익_임시)

                ' Columns 5–7 of rows 10–15 hold cash, credit and card inflows and outflows for
                ' the current period, the comparison period and their difference.
                .Cells(10, 5).Text = cls작업환경.format_internal(m_당일결산.실적.현금입금계)
                .Cells(11, 5).Text = cls작업환경.format_internal(m_당일결산.실적.현금출금계)
                .Cells(12, 5).Text = cls작업환경.format_internal(m_당일결산.실적.외상입금계)
                .Cells(13, 5).Text = cls작업환경.format_internal(m_당일결산.실적.외상출금계)

                .Cells(14, 5).Text = cls작업환경.format_internal(m_당일결산.실적.카드입금계)
                .Cells(15, 5).Text = cls작업환경.format_internal(m_당일결산.실적.카드출금계)
            End With

            With spread결산.ActiveSheet
                ' Column 2 repeats the result rows for the comparison period.
                .Cells(10, 2).Text = cls작업환경.format_internal(전기결산.실적.상품매출액)
                .Cells(11, 2).Text = cls작업환경.format_internal(전기결산.실적.상품매출원가)
                .Cells(12, 2).Text = cls작업환경.format_internal(전기결산.실적.상품매출이익)
                .Cells(13, 2).Text = cls작업환경.format_internal(전기결산.실적.판매비와관리비)
                .Cells(14, 2).Text = cls작업환경.format_internal(전기결산.실적.영업이익)

                ' Hides or shows the comparison values using the current period's flags, so both
                ' columns follow the same choice.
                If b영업외수익금액 = True Then
                    mise = 전기결산.실적.영업외수익
                    need미수금지움 = 0.0
                Else
                    mise = 0.0
                    need미수금지움 = 전기결산.실적.영업외수익
                End If
                .Cells(15, 2).Text = cls작업환경.format_internal(mise)
                전기결산.실적.경상이익_임시 = 전기결산.실적.경상이익
                전기결산.실적.경상이익_임시 -= need미수금지움

                If b영업외비용금액 = True Then
                    mise = 전기결산.실적.영업외비용
                    need미지급금지움 = 0.0
                Else
                    mise = 0.0
                    need미지급금지움 = 전기결산.실적.영업외비용
                End If
                .Cells(ROW_실적_영업외비용, 2).Text = cls작업환경.format_internal(mise)
                전기결산.실적.경상이익_임시 += need미지급금지움

                .Cells(ROW_실적_경상이익, 2).Text = cls작업환경.format_internal(전기결산.실적.경상이익_임시)

                .Cells(10, 6).Text = cls작업환경.format_internal(전기결산.실적.현금입금계)
                .Cells(11, 6).Text = cls작업환경.format_internal(전기결산.실적.현금출금계)
                .Cells(12, 6).Text = cls작업환경.format_internal(전기결산.실적.외상입금계)
                .Cells(13, 6).Text = cls작업환경.format_internal(전기결산.실적.외상출금계)

                .Cells(14, 6).Text = cls작업환경.format_internal(전기결산.실적.카드입금계)
                .Cells(15, 6).Text = cls작업환경.format_internal(전기결산.실적.카드출금계)
            End With

            With spread결산.ActiveSheet
                ' Column 3 is current minus comparison for each result row.
                .Cells(10, 3).Text = cls작업환경.format_internal(m_당일결산.실적.상품매출액 - 전기결산.실적.상품매출액)
                .Cells(11, 3).Text = cls작업환경.format_internal(m_당일결산.실적.상품매출원가 - 전기결산.실적.상품매출원가)
                .Cells(12, 3).Text = cls작업환경.format_internal(m_당일결산.실적.상품매출이익 - 전기결산.실적.상품매출이익)
                .Cells(13, 3).Text = cls작업환경.format_internal(m_당일결산.실적.판매비와관리비 - 전기결산.실적.판매비와관리비)
                .Cells(14, 3).Text = cls작업환경.format_internal(m_당일결산.실적.영업이익 - 전기결산.실적.영업이익)

                ' A hidden row leaves its difference cell blank rather than showing 0.
                If b영업외수익금액 = True Then
                    .Cells(15, 3).Text = cls작업환경.format_internal(m_당일결산.실적.영업외수익 - 전기결산.실적.영업외수익)
                Else
                    .Cells(15, 3).Text = ""
                End If

                If b영업외비용금액 = True Then
                    .Cells(ROW_실적_영업외비용, 3).Text = cls작업환경.format_internal(m_당일결산.실적.영업외비용 - 전기결산.실적.영업외비용)
                Else
                    .Cells(ROW_실적_영업외비용, 3).Text = ""
                End If

                ' The ordinary-profit difference uses the adjusted _임시 values, so it matches the
                ' two displayed figures.
                .Cells(ROW_실적_경상이익, 3).Text = cls작업환경.format_internal(m_당일결산.실적.경상이익_임시 - 전기결산.실적.경상이익_임시)

                .Cells(10, 7).Text = cls작업환경.format_internal(m_당일결산.실적.현금입금계 - 전기결산.실적.현금입금계)
                .Cells(11, 7).Text = cls작업환경.format_internal(m_당일결산.실적.현금출금계 - 전기결산.실적.현금출금계)
                .Cells(12, 7).Text = cls작업환경.format_internal(m_당일결산.실적.외상입금계 - 전기결산.실적.외상입금계)
                .Cells(13, 7).Text = cls작업환경.format_internal(m_당일결산.실적.외상출금계 - 전기결산.실적.외상출금계)

                .Cells(14, 7).Text = cls작업환경.format_internal(m_당일결산.실적.카드입금계 - 전기결산.실적.카드입금계)
                .Cells(15, 7).Text = cls작업환경.format_internal(m_당일결산.실적.카드출금계 - 전기결산.실적.카드출금계)
            End With

            ' Records whether row 26 (other quick assets) is shown. The stock-value choice for
            ' both periods depends on it.
            Dim b대여금 As Boolean = False

            '시재 입력계산..............................
            With spread결산.ActiveSheet
                ' Balance block: assets in columns 1–3 (rows 20–31) and liabilities in columns
                ' 5–7. Rows 20–24 are shown to every user.
                .Cells(20, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.현금잔액)
                .Cells(21, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.은행잔액)
                .Cells(22, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.외상매출금)
                .Cells(23, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.카드잔액)
                .Cells(24, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.받을어음)

                ' Rows 25–31 on the asset side are written only for users with full permission.
                ' For other users they stay blank after initSpread.
                If m_사용권한.have모든권한() = True Then
                    .Cells(25, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.대여금)
                    ' Row 26 column 0 holding "True" shows other quick assets. Otherwise the row
                    ' shows 0, and the amount is removed from the quick-asset subtotal and later
                    ' from total assets.
                    If .Cells(26, 0).Text = "True" Then
                        b대여금 = True
                        mise = m_당일결산.시재.자산.기타당좌자산
                        need미수금지움 = 0.0
                    Else
                        b대여금 = False
                        mise = 0.0
                        need미수금지움 = m_당일결산.시재.자산.기타당좌자산
                    End If
                    .Cells(26, 1).Text = cls작업환경.format_internal(mise)
                    m_당일결산.시재.자산.당좌자산합계_임시 = m_당일결산.시재.자산.당좌자산합계 - need미수금지움
                    .Cells(27, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.당좌자산합계_임시)

                    '결산보고서 재고자산 참조여부를 확인한다.
                    '재고금액 = 10%세액포함 --> 결산보고서 참조
                    '재고금액 = 10%세액미포함 --> 자산현황 참조 
                    If g_작업환경.b결산보고서_재고자산_재고장사용여부 = True Then
                        ' When the setting is on, stock is valued without tax if row 26 is shown
                        ' and with tax if it is hidden.
                        If b대여금 = True Then
                            m_당일결산.시재.자산.재고자산 = m_당일결산.시재.자산.재고금액세액미포함
                        Else
                            m_당일결산.시재.자산.재고자산 = m_당일결산.시재.자산.재고금액세액포함
                        End If
                    End If

                    ' Current assets and total assets are built from the unadjusted quick-asset
                    ' sum. The hidden amount is removed once, at 자산총계_임시. For example, quick 500
                    ' with 50 hidden, stock 200 and non-current 300 display a quick sum of 450 and
                    ' a total of 1,000 - 50 = 950.
                    m_당일결산.시재.자산.유동자산 = m_당일결산.시재.자산.당좌자산합계 + _
                                                    m_당일결산.시재.자산.재고자산
                    m_당일결산.시재.자산.자산총계 = m_당일결산.시재.자산.유동자산 + _
                                                    m_당일결산.시재.자산.비유동자산 + _
                                                    m_당일결산.시재.자산.기타비유동자산

                    .Cells(28, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.재고자산)
                    .Cells(29, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.비유동자산)
                    .Cells(30, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.기타비유동자산)
                    m_당일결산.시재.자산.자산총계_임시 = m_당일결산.시재.자산.자산총계 - need미수금지움
                    .Cells(31, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.자산총계_임시)
                End If

                .Cells(20, 5).Text = cls작업환경.format_internal(m_당일결산.시재.부채.외상매입금)
                .Cells(21, 5).Text = cls작업환경.format_internal(m_당일결산.시재.부채.지급어음)

                ' Liability rows 22–31 are written only for full permission. Flags for deposits
                ' received (row 25) and other current liabilities (row 27) sit in column 4.
                If m_사용권한.have모든권한() = True Then
                    .Cells(22, 5).Text = cls작업환경.format_internal(m_당일결산.시재.부채.미지급금)
                    .Cells(23, 5).Text = cls작업환경.format_internal(m_당일결산.시재.부채.차입금)
                    .Cells(24, 5).Text = cls작업환경.format_internal(m_당일결산.시재.부채.선수금)
                    If .Cells(25, 4).Text = "True" Then
                        mise = m_당일결산.시재.부채.예수금
                        need미지급금지움 = 0.0
                    Else
                        mise = 0.0
                        need미지급금지움 = m_당일결산.시재.부채.예수금
                    End If
                    .Cells(25, 5).Text = cls작업환경.format_internal(mise)
                    ' A hidden deposits-received amount is taken from both the current-liability
                    ' subtotal and total liabilities. Other current liabilities are removed from
                    ' both in the same way below.
                    m_당일결산.시재.부채.유동부채합계_임시 = m_당일결산.시재.부채.유동부채합계 - need미지급금지움
                    m_당일결산.시재.부채.부채총계_임시 = m_당일결산.시재.부채.부채총계 - need미지급금지움
                    .Cells(26, 5).Text = cls작업환경.format_internal(m_당일결산.시재.부채.가수금)

                    If .Cells(27, 4).Text = "True" Then
                        mise = m_당일결산.시재.부채.기타유동부채
                        need미지급금지움 = 0.0
                    Else
                        mise = 0.0
                        need미지급금지움 = m_당일결산.시재.부채.기타유동부채
                    End If
                    .Cells(27, 5).Text = cls작업환경.format_internal(mise)
                    m_당일결산.시재.부채.유동부채합계_임시 -= need미지급금지움
                    m_당일결산.시재.부채.부채총계_임시 -= need미지급금지움

                    .Cells(28, 5).Text = cls작업환경.format_internal(m_당일결산.시재.부채.유동부채합계_임시)
                    .Cells(29, 5).Text = cls작업환경.format_internal(m_당일결산.시재.부채.비유동부채)
                    .Cells(30, 5).Text = cls작업환경.format_internal(m_당일결산.시재.부채.부채총계_임시)
                    ' Row 31 on the liability side is net worth: adjusted total assets minus
                    ' adjusted total liabilities.
                    .Cells(31, 5).Text = cls작업환경.format_internal(m_당일결산.시재.자산.자산총계_임시 - m_당일결산.시재.부채.부채총계_임시)
                End If

                ' Column 2 and column 6 repeat the balance rows for the comparison period.
                .Cells(20, 2).Text = cls작업환경.format_internal(전기결산.시재.자산.현금잔액)
                .Cells(21, 2).Text = cls작업환경.format_internal(전기결산.시재.자산.은행잔액)
                .Cells(22, 2).Text = cls작업환경.format_internal(전기결산.시재.자산.외상매출금)
                .Cells(23, 2).Text = cls작업환경.format_internal(전기결산.시재.자산.카드잔액)
                .Cells(24, 2).Text = cls작업환경.format_internal(전기결산.시재.자산.받을어음)

                '시재항목중 기타매출/기타매출채권, 기타매입/기타매입채무 변경
                If m_사용권한.have모든권한() = True Then

                    .Cells(25, 2).Text = cls작업환경.format_internal(전기결산.시재.자산.대여금)
                    ' Unlike the results block, this reads the flag cell again, though it is the
                    ' same cell as in the current-period block, so the outcome matches.
                    If .Cells(26, 0).Text = "True" Then
                        mise = 전기결산.시재.자산.기타당좌자산
                        need미수금지움 = 0.0
                    Else
                        mise = 0.0
                        need미수금지움 = 전기결산.시재.자산.기타당좌자산
                    End If
                    .Cells(26, 2).Text = cls작업환경.format_internal(mise)
                    전기결산.시재.자산.당좌자산합계_임시 = 전기결산.시재.자산.당좌자산합계 - need미수금지움
                    .Cells(27, 2).Text = cls작업환경.format_internal(전기결산.시재.자산.당좌자산합계_임시)

                    '결산보고서 재고자산 참조여부를 확인한다.
                    '재고금액 = 10%세액포함 --> 결산보고서 참조
                    '재고금액 = 10%세액미포함 --> 자산현황 참조 
                    If g_작업환경.b결산보고서_재고자산_재고장사용여부 = True Then
                        ' b대여금 still holds the value read in the current-period block, so both
                        ' periods value stock on the same basis.
                        If b대여금 = True Then
                            전기결산.시재.자산.재고자산 = 전기결산.시재.자산.재고금액세액미포함
                        Else
                            전기결산.시재.자산.재고자산 = 전기결산.시재.자산.재고금액세액포함
                        End If
                    End If

                    전기결산.시재.자산.유동자산 = 전기결산.시재.자산.당좌자산합계 + _
                                                    전기결산.시재.자산.재고자산
                    전기결산.시재.자산.자산총계 = 전기결산.시재.자산.유동자산 + _
                                                    전기결산.시재.자산.비유동자산 + _
                                                    전기결산.시재.자산.기타비유동자산

                    .Cells(28, 2).Text = cls작업환경.format_internal(전기결산.시재.자산.재고자산)
                    .Cells(29, 2).Text = cls작업환경.format_internal(전기결산.시재.자산.비유동자산)
                    .Cells(30, 2).Text = cls작업환경.format_internal(전기결산.시재.자산.기타비유동자산)
                    전기결산.시재.자산.자산총계_임시 = 전기결산.시재.자산.자산총계 - need미수금지움
                    .Cells(31, 2).Text = cls작업환경.format_internal(전기결산.시재.자산.자산총계_임시)
                End If

                .Cells(20, 6).Text = cls작업환경.format_internal(전기결산.시재.부채.외상매입금)
                .Cells(21, 6).Text = cls작업환경.format_internal(전기결산.시재.부채.지급어음)
                ' Same hide-and-subtract rules as the current period, applied to the comparison
                ' period's liabilities.
                If m_사용권한.have모든권한() = True Then
                    .Cells(22, 6).Text = cls작업환경.format_internal(전기결산.시재.부채.미지급금)
                    .Cells(23, 6).Text = cls작업환경.format_internal(전기결산.시재.부채.차입금)
                    .Cells(24, 6).Text = cls작업환경.format_internal(전기결산.시재.부채.선수금)
                    If .Cells(25, 4).Text = "True" Then
                        mise = 전기결산.시재.부채.예수금
                        need미지급금지움 = 0.0
                    Else
                        mise = 0.0
                        need미지급금지움 = 전기결산.시재.부채.예수금
                    End If
                    .Cells(25, 6).Text = cls작업환경.format_internal(mise)
                    전기결산.시재.부채.유동부채합계_임시 = 전기결산.시재.부채.유동부채합계 - need미지급금지움
                    전기결산.시재.부채.부채총계_임시 = 전기결산.시재.부채.부채총계 - need미지급금지움
                    .Cells(26, 6).Text = cls작업환경.format_internal(전기결산.시재.부채.가수금)

                    If .Cells(27, 4).Text = "True" Then
                        mise = 전기결산.시재.부채.기타유동부채
                        need미지급금지움 = 0.0
                    Else
                        mise = 0.0
                        need미지급금지움 = 전기결산.시재.부채.기타유동부채
                    End If

                    .Cells(27, 6).Text = cls작업환경.format_internal(mise)
                    전기결산.시재.부채.유동부채합계_임시 -= need미지급금지움
                    전기결산.시재.부채.부채총계_임시 -= need미지급금지움

                    .Cells(28, 6).Text = cls작업환경.format_internal(전기결산.시재.부채.유동부채합계_임시)
                    .Cells(29, 6).Text = cls작업환경.format_internal(전기결산.시재.부채.비유동부채)
                    .Cells(30, 6).Text = cls작업환경.format_internal(전기결산.시재.부채.부채총계_임시)
                    .Cells(31, 6).Text = cls작업환경.format_internal(전기결산.시재.자산.자산총계_임시 - _
                                                        전기결산.시재.부채.부채총계_임시)
                End If


                ' Column 3 and column 7 hold current minus comparison for each balance row.
                .Cells(20, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.현금잔액 - 전기결산.시재.자산.현금잔액)
                .Cells(21, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.은행잔액 - 전기결산.시재.자산.은행잔액)
                .Cells(22, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.외상매출금 - 전기결산.시재.자산.외상매출금)
                .Cells(23, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.카드잔액 - 전기결산.시재.자산.카드잔액)
                .Cells(24, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.받을어음 - 전기결산.시재.자산.받을어음)

                If m_사용권한.have모든권한() = True Then
                    .Cells(25, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.대여금 - 전기결산.시재.자산.대여금)
                    ' A hidden row shows a difference of 0 here, whereas the results block leaves
                    ' it blank.
                    If .Cells(26, 0).Text = "True" Then
                        mise = m_당일결산.시재.자산.기타당좌자산 - 전기결산.시재.자산.기타당좌자산
                    Else
                        mise = 0.0
                    End If
                    .Cells(26, 3).Text = cls작업환경.format_internal(mise)

                    ' Subtotal and total differences use the adjusted _임시 values, so they agree
                    ' with the displayed figures.
                    .Cells(27, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.당좌자산합계_임시 - 전기결산.시재.자산.당좌자산합계_임시)
                    .Cells(28, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.재고자산 - 전기결산.시재.자산.재고자산)
                    .Cells(29, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.비유동자산 - 전기결산.시재.자산.비유동자산)
                    .Cells(30, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.기타비유동자산 - 전기결산.시재.자산.기타비유동자산)
                    .Cells(31, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.자산총계_임시 - 전기결산.시재.자산.자산총계_임시)
                End If

                .Cells(20, 7).Text = cls작업환경.format_internal(m_당일결산.시재.부채.외상매입금 - 전기결산.시재.부채.외상매입금)
                .Cells(21, 7).Text = cls작업환경.format_internal(m_당일결산.시재.부채.지급어음 - 전기결산.시재.부채.지급어음)
                If m_사용권한.have모든권한() = True Then
                    .Cells(22, 7).Text = cls작업환경.format_internal(m_당일결산.시재.부채.미지급금 - 전기결산.시재.부채.미지급금)
                    .Cells(23, 7).Text = cls작업환경.format_internal(m_당일결산.시재.부채.차입금 - 전기결산.시재.부채.차입금)
                    .Cells(24, 7).Text = cls작업환경.format_internal(m_당일결산.시재.부채.선수금 - 전기결산.시재.부채.선수금)
                    If .Cells(25, 4).Text = "True" Then
                        mise = m_당일결산.시재.부채.예수금 - 전기결산.시재.부채.예수금
                    Else
                        mise = 0.0
                    End If

                    .Cells(25, 7).Text = cls작업환경.format_internal(mise)

                    .Cells(26, 7).Text = cls작업환경.format_internal(m_당일결산.시재.부채.가수금 - 전기결산.시재.부채.가수금)

                    If .Cells(27, 4).Text = "True" Then
                        mise = m_당일결산.시재.부채.기타유동부채 - 전기결산.시재.부채.기타유동부채
                    Else
                        mise = 0.0
                    End If
                    .Cells(27, 7).Text = cls작업환경.format_internal(mise)

                    .Cells(28, 7).Text = cls작업환경.format_internal(m_당일결산.시재.부채.유동부채합계_임시 - 전기결산.시재.부채.유동부채합계_임시)
                    .Cells(29, 7).Text = cls작업환경.format_internal(m_당일결산.시재.부채.비유동부채 - 전기결산.시재.부채.비유동부채)
                    .Cells(30, 7).Text = cls작업환경.format_internal(m_당일결산.시재.부채.부채총계_임시 - 전기결산.시재.부채.부채총계_임시)
                    ' Net-worth difference: current adjusted net worth minus comparison adjusted
                    ' net worth.
                    .Cells(31, 7).Text = cls작업환경.format_internal(m_당일결산.시재.자산.자산총계_임시 - m_당일결산.시재.부채.부채총계_임시 - _
                                                        (전기결산.시재.자산.자산총계_임시 - _
                                                        전기결산.시재.부채.부채총계_임시))
                End If
            End With

            집계및표시 = True

        Catch ex As Exception
            ' Any exception hides the progress form and is reported. The return value stays False.
            fm.Hide()
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Runs on every path, including Exit Try and the exception path, so the progress form is
        ' disposed and the cursor is reset each time.
        fm.Hide()
        fm.Dispose()
        spread결산.Focus()
        Me.Cursor = Cursors.Default
        ' Re-enables the handlers whatever the outcome.
        m_bDoEvents = True
    End Function

    ' 앞선 집계의 금액을 지운다. 항목명과 기간 제목처럼 숫자가 아닌 글자는 그대로 둔다.
    Private Function initSpread() As Boolean
        Try
            With spread결산.ActiveSheet
                ' Starts at column 1, so column 0 (item names and the flag cells read above) is
                ' never touched.
                For row As Integer = 0 To .RowCount - 1
                    For col As Integer = 1 To .ColumnCount - 1
                        If Microsoft.VisualBasic.Information.IsNumeric(.Cells(row, col).Text) Then .Cells(row, col).Text = ""
                    Next
                Next
            End With
            Return True
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Reached only after an error has been reported.
        Return False
    End Function

#Region "화면 준비"
    ''' <summary>
    ''' Throws when the permission record cannot be read or access is denied. Load catches this,
    ''' marks m_b오류발생 and closes the form.
    ''' </summary>
    Private Sub setAuthority()
        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드() = False OrElse .have거부권한() Then
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
            ' Cost-of-sales recalculation needs modify or full permission.
            ToolbarsManager.Tools("매출원가재계산").SharedProps.Enabled = .have수정권한() Or .have모든권한()
            For Each strTool As String In New String() {"엑셀파일로저장", "미리보기", "인쇄"}
                ' Excel export, preview and print need print or full permission. The process…
                ' methods check these enabled states again before acting.
                ToolbarsManager.Tools(strTool).SharedProps.Enabled = .have인쇄권한() Or .have모든권한()
            Next
            pm시재인쇄.Enabled = .have인쇄권한() Or .have모든권한()
            ' The Excel menu item follows the print menu item's permission.
            pm엑셀파일로저장.Enabled = pm시재인쇄.Enabled
        End With
    End Sub

    ' 호출한 화면이 넘긴 작업종류("일", "5" 등)와 기준일로 보고서종류와 검색기간을 정한다.
    Public Function initForms() As Boolean
        setAuthority()
        cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        spread결산.ContextMenu = ContextMenu1
        ed명칭.Text = "기간"
        lb전표개수.Text = ""
        ' Year 1 means the caller set no base date.
        If m_dt기준일.Year = 1 Then m_dt기준일 = g_작업환경.작업일자
        dt시작일자.Value = m_dt기준일
        dt종료일자.Value = m_dt기준일
        ' Accepts either the Korean word or the cls결산보고서종류 constant. Any other value, including
        ' empty, selects the daily report.
        Select Case m_str작업종류
            Case "월", cls결산보고서종류.월 : rb월.Checked = True
            Case "기간", cls결산보고서종류.기간
                ' Period mode starts on the 1st of the base month and keeps the base date as its
                ' end.
                dt시작일자.Value = New Date(m_dt기준일.Year, m_dt기준일.Month, 1)
                rb기간.Checked = True
            Case Else : rb일.Checked = True
        End Select
        ' Called explicitly because CheckedChanged does nothing while m_bDoEvents is False during
        ' Load.
        set검색기간()
        Return True
    End Function

    ' 일간은 시작일 하루, 월간은 시작일이 든 달 전체, 기간은 고른 기간이다.
    Private Sub set검색기간()
        If rb일.Checked Then
            m_당일결산.보고서종류 = cls결산보고서종류.일
            ' Daily: the end date follows the start date.
            dt종료일자.Value = dt시작일자.Value
        ElseIf rb월.Checked Then
            m_당일결산.보고서종류 = cls결산보고서종류.월
            ' Monthly: the start date moves to the 1st, and the end becomes the 1st plus one month
            ' minus one day. A start on day 17 of a 30-day month gives day 1 to day 30.
            dt시작일자.Value = New Date(dt시작일자.Value.Year, dt시작일자.Value.Month, 1)
            dt종료일자.Value = dt시작일자.Value.AddMonths(1).AddDays(-1)
        Else
            m_당일결산.보고서종류 = cls결산보고서종류.기간
        End If
        ' The end date and the period name can be edited only in period mode.
        dt종료일자.Enabled = rb기간.Checked
        ed명칭.Enabled = rb기간.Checked
    End Sub
#End Region

#Region "조회 및 처리"
    ''' <summary>
    ''' Recomputes the report type and range from the current controls before aggregating, so edits
    ''' made since the last search take effect.
    ''' </summary>
    Private Sub process검색(Optional ByVal b매출원가재계산 As Boolean = False)
        set검색기간()
        집계및표시(b매출원가재계산)
    End Sub

    Private Sub process매출원가재계산()
        ' The toolbar's enabled state, set by setAuthority, also serves as the permission check.
        If ToolbarsManager.Tools("매출원가재계산").SharedProps.Enabled = False Then Exit Sub
        process검색(True)
    End Sub

    Private Sub process엑셀파일로저장()
        If ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub
        cls인쇄.save엑셀파일(spread결산, SCR_ID)
    End Sub

    Private Sub process인쇄(ByVal b미리보기 As Boolean)
        If ToolbarsManager.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub
        cls인쇄.printSpread(spread결산, SCR_ID, UltraPrintDocument1, PrintDialog1, PrintPreviewDialog1, b미리보기)
    End Sub
#End Region

#Region "화면 Handling Event"
    ''' <summary>
    ''' Handlers stay disabled while initForms runs. Any failure, including a permission refusal, is
    ''' reported and the form closes.
    ''' </summary>
    Private Sub frm2510_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_bDoEvents = False
            initForms()
            m_bDoEvents = True
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
        End Try
    End Sub

    Private Sub frm2510_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(SCR_ID, "")
        ' The first search runs on the first activation, after the form is maximized, not during
        ' Load.
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            process검색()
        End If
    End Sub

    Private Sub frm2510_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub rb보고서종류_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb일.CheckedChanged, rb월.CheckedChanged, rb기간.CheckedChanged
        ' CheckedChanged fires for both the button losing the check and the one gaining it; only
        ' the newly checked button updates the range.
        If m_bDoEvents And CType(sender, RadioButton).Checked Then set검색기간()
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents Then process검색()
    End Sub

    Private Sub pm시재인쇄_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm시재인쇄.Click
        If m_bDoEvents Then process인쇄(False)
    End Sub

    Private Sub pm엑셀파일로저장_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm엑셀파일로저장.Click
        If m_bDoEvents Then process엑셀파일로저장()
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        ' Toolbar clicks are ignored while loading or aggregating. Errors from the actions are
        ' reported here and not passed on.
        If m_bDoEvents = False Then Exit Sub
        Try
            Select Case e.Tool.Key
                Case "새로고치기" : process검색()
                Case "매출원가재계산" : process매출원가재계산()
                Case "엑셀파일로저장" : process엑셀파일로저장()
                Case "미리보기" : process인쇄(True)
                Case "인쇄" : process인쇄(False)
                Case "닫기" : Me.Close()
            End Select
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region
End Class
