Partial Public Class SettlementReportForm2
    Inherits System.Windows.Forms.Form

#Region "화면 공통변수"
    ''' <summary>
    ''' Screen identifier passed to every error message, status update, window title, print and
    ''' Excel export on this form. cls공통.getScrId converts it for the rights lookup.
    ''' </summary>
    Public Const SCR_ID As String = "2530-결산 보고서(통합)"
    ' Caller로부터 받는 인수사항 -------------------------------------------------------------- '
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set by the caller before the form loads. initForms matches it against "월", "기간" and the
    ''' matching cls결산보고서종류 values, and any other value selects the daily report. 집계및표시 later
    ''' overwrites it with the current report type.
    ''' </summary>
    Public m_str작업종류 As String = ""
    ''' <summary>
    ''' Reference date supplied by the caller. Both date pickers start from it when the form is
    ''' prepared.
    ''' </summary>
    Public m_dt기준일 As Date

    ' 공통사항 -------------------------------------------------------------------------------- '
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' Gate for the event handlers. It is False while Load runs initForms, so the radio-button,
    ''' button and toolbar handlers do nothing until the controls are set. 집계및표시 sets it True again
    ''' after a successful display.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Makes Activated maximize the form and run the first search only once.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    ''' <summary>
    ''' Filled by setAuthority. Its full-rights check decides whether balance rows 22 to 28 are
    ''' written in 집계및표시.
    ''' </summary>
    Private m_사용권한 As New cls사용권한("")

    ' 화면 로직변수 --------------------------------------------------------------------------- '
    Private m_당일결산 As New 결산보고서.cls결산보고서
    Private m_전일결산 As New 결산보고서.cls결산보고서

    ' spread결산의 실적 행: 영업외 비용, 경상이익
    Private Const ROW_실적_영업외비용 As Integer = 13
    Private Const ROW_실적_경상이익 As Integer = 14
#End Region

#Region "Public Functions"

	''' <summary>
	''' Totals the chosen period and its comparison period and writes both into the sheet. Returns
	''' False when either aggregation or initSpread fails. Recalculating cost of sales applies only
	''' to the current period; the comparison is always aggregated with False.
	''' </summary>
	Public Function 집계및표시( _
        Optional ByVal b매출원가재계산 As Boolean = False _
	) As Boolean
		' A fresh instance for the comparison period. It fills columns 2 and 6, and the changes in
		' columns 3 and 7 are current minus it.
		Dim c전기결산 As New 결산보고서.cls결산보고서

		' Any exception inside goes to the Catch below, which reports it, restores the cursor and
		' returns False. Cells already written stay as they are.
		Try
            ' Stamps the shared 화면보호기_시작시간 with the current time, as Activated also does.
            Common.g_작업환경.화면보호기_시작시간 = DateTime.Now
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

			' Set True only by the Case Else branch of the first Select. The second Select runs
			' the comparison aggregation for Case Else only when it is True.
			Dim b분기월처리 As Boolean = False

            ' Read before init() runs.
            m_str작업종류 = m_당일결산.보고서종류

            ' Both instances are re-initialized on every call, so figures from a previous search
            ' do not carry into this one.
            m_당일결산.init()
			m_전일결산.init()

			' An empty site code means all sites combined.
			m_당일결산.사업장코드 = cls공통.getSplitValue(Me.cb사업장.Text, 1)
			m_당일결산.b통합집계 = True
			If m_당일결산.사업장코드 <> "" Then m_당일결산.b통합집계 = False

			' The comparison instance takes the same site and combined-total setting, so both
			' columns cover the same scope.
			c전기결산.사업장코드 = cls공통.getSplitValue(Me.cb사업장.Text, 1)
			c전기결산.b통합집계 = True
			If c전기결산.사업장코드 <> "" Then c전기결산.b통합집계 = False

			' Dates come straight from the pickers, which set검색기간 has already normalized for daily
			' and monthly reports.
			m_당일결산.시작일자 = Me.dt시작일자.Value
			m_당일결산.종료일자 = Me.dt종료일자.Value

			' The comparison period is worked out from the start date's year, month and day.
			Dim now년 As Integer = Me.dt시작일자.Value.Year
			Dim now월 As Integer = Me.dt시작일자.Value.Month
			Dim now일 As Integer = Me.dt시작일자.Value.Day
			' Number of months the current period covers, counted inclusively by month number
			' only. It stays 1 except in the Case Else branch.
			Dim intGap月이전 As Integer = 1
            Dim i전월 As Integer
            Dim i전년 As Integer
            Dim dt전월 As DateTime
            Dim dt전월말 As DateTime

            Select Case m_당일결산.보고서종류
                Case "1"
                '일계의 경우....
                Case "2"
                    '월계의 경우....
                    i전월 = If(now월 > 1, now월 - 1, 12)
                    ' Monthly report: the comparison is the whole previous calendar month. A start
                    ' in month 1 rolls back to month 12 of the year before.
                    i전년 = If(now월 > 1, now년, now년 - 1)
                    ' The date is built as a "yyyy-MM-dd" string and parsed. dt전월말 uses
                    ' DaysInMonth, so a previous month 2 ends on day 28 or 29 depending on the
                    ' year.
                    dt전월 = DateTime.Parse(Format(i전년, "0000") & "-" & Format(i전월, "00") & "-" & "01")
                    dt전월말 = DateTime.Parse(Format(i전년, "0000") & "-" & Format(i전월, "00") & "-" & Format(DateTime.DaysInMonth(i전년, i전월), "00"))
                Case Else
                    '분기(Q), 반기(H), 년(Y) 인경우....
                    Select Case Me.dt시작일자.Value.Year = Me.dt종료일자.Value.Year
                        ' Same-year range: a start in month 4 and an end in month 6 gives 3.
                        Case True
                            intGap月이전 = Me.dt종료일자.Value.Month - Me.dt시작일자.Value.Month + 1
                        ' Range crossing a year boundary: a start in month 11 and an end in month
                        ' 2 gives 12 - 11 + 1 + 2 = 4. Only the two month numbers enter the
                        ' formula, not the difference in years.
                        Case False
                            intGap月이전 = 12 - Me.dt시작일자.Value.Month + 1 + Me.dt종료일자.Value.Month
                    End Select

                    ' Steps back from the start month by the gap and wraps into the previous year
                    ' when the result drops below 1. Start month 2 with a gap of 3 gives 12 + (2 -
                    ' 3) = 11 of the year before; start month 4 with a gap of 3 gives month 1 of
                    ' the same year.
                    i전월 = If(now월 - intGap月이전 >= 1, now월 - intGap月이전, 12 + (now월 - intGap月이전))
                    i전년 = If(now월 - intGap月이전 >= 1, now년, now년 - 1)
                    ' The start day is kept but clamped to the length of the target month, so a
                    ' start on day 31 stepping back into a 30-day month uses day 30.
                    dt전월 = DateTime.Parse(Format(i전년, "0000") & "-" & Format(i전월, "00") & "-" & Format(Math.Min(now일, DateTime.DaysInMonth(i전년, i전월)), "00"))
                    ' The comparison ends the day before the current start, so the two periods
                    ' meet without overlapping.
                    dt전월말 = Me.dt시작일자.Value.Subtract(TimeSpan.FromDays(1))
                    b분기월처리 = True
            End Select

			' Aggregates the current period. Only this call passes the recalculation flag.
			If Not m_당일결산.집계처리(Me.SCR_ID, b매출원가재계산) Then
				' Early returns skip the cursor reset at the end, so each one restores it itself.
				Me.Cursor = System.Windows.Forms.Cursors.Default
				Return False
			End If

            ' Shows the voucher count with thousands separators, so 12345 appears as 12,345.
            Me.lb전표개수.Text = Format(m_당일결산.전표.전표개수, "#,##0")

			' The day before the start date, used as the comparison day for daily reports.
			Dim prevDate As DateTime = Me.dt시작일자.Value
			' Used only by the daily branch below.
			prevDate = prevDate.Subtract(TimeSpan.FromDays(1))

			' The comparison is aggregated only after the current period has succeeded. The
			' headings in rows 6 and 16 are set here to match the report type.
			Select Case m_당일결산.보고서종류
                Case "1"
                    ' Daily: both comparison dates are the day before the start, so a start on day
                    ' 1 compares against the last day of the previous month.
                    c전기결산.시작일자 = prevDate
                    c전기결산.종료일자 = prevDate
                    If Not c전기결산.집계처리(Me.SCR_ID, False) Then
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Return False
                    End If

                    ' Row 6 heads the performance block from row 7 on, and row 16 heads the
                    ' balance block in rows 17 to 28. Columns 1 and 5 are current, 2 and 6
                    ' previous.
                    Me.spread결산.ActiveSheet.Cells(6, 1).Text = "당" & "일"
                    Me.spread결산.ActiveSheet.Cells(6, 2).Text = "전" & "일"
                    Me.spread결산.ActiveSheet.Cells(6, 5).Text = "당" & "일"
                    Me.spread결산.ActiveSheet.Cells(6, 6).Text = "전" & "일"

                    Me.spread결산.ActiveSheet.Cells(16, 1).Text = "당" & "일"
                    Me.spread결산.ActiveSheet.Cells(16, 2).Text = "전" & "일"
                    Me.spread결산.ActiveSheet.Cells(16, 5).Text = "당" & "일"
                    Me.spread결산.ActiveSheet.Cells(16, 6).Text = "전" & "일"
                Case "2"
                    ' Monthly: uses the previous calendar month computed in the first Select.
                    c전기결산.시작일자 = dt전월
                    c전기결산.종료일자 = dt전월말
                    If Not c전기결산.집계처리(Me.SCR_ID, False) Then
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Return False
                    End If

                    Me.spread결산.ActiveSheet.Cells(6, 1).Text = "당" & "월"
                    Me.spread결산.ActiveSheet.Cells(6, 2).Text = "전" & "월"
                    Me.spread결산.ActiveSheet.Cells(6, 5).Text = "당" & "월"
                    Me.spread결산.ActiveSheet.Cells(6, 6).Text = "전" & "월"

                    Me.spread결산.ActiveSheet.Cells(16, 1).Text = "당" & "월"
                    Me.spread결산.ActiveSheet.Cells(16, 2).Text = "전" & "월"
                    Me.spread결산.ActiveSheet.Cells(16, 5).Text = "당" & "월"
                    Me.spread결산.ActiveSheet.Cells(16, 6).Text = "전" & "월"
                Case Else
                    If b분기월처리 Then
                        ' Quarter, half-year and year reports are compared against the preceding
                        ' period of the same length.
                        c전기결산.시작일자 = dt전월
                        c전기결산.종료일자 = dt전월말
                        If Not c전기결산.집계처리(Me.SCR_ID, False) Then
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            Return False
                        End If
                    End If

                    ' Period headings put 당 and 전 in front of the trimmed name box text, which
                    ' initForms sets to "기간".
                    Me.spread결산.ActiveSheet.Cells(6, 1).Text = "당" & Trim(Me.ed명칭.Text)
                    Me.spread결산.ActiveSheet.Cells(6, 2).Text = "전" & Trim(Me.ed명칭.Text)
                    Me.spread결산.ActiveSheet.Cells(6, 5).Text = "당" & Trim(Me.ed명칭.Text)
                    Me.spread결산.ActiveSheet.Cells(6, 6).Text = "전" & Trim(Me.ed명칭.Text)

                    Me.spread결산.ActiveSheet.Cells(16, 1).Text = "당" & Trim(Me.ed명칭.Text)
                    Me.spread결산.ActiveSheet.Cells(16, 2).Text = "전" & Trim(Me.ed명칭.Text)
                    Me.spread결산.ActiveSheet.Cells(16, 5).Text = "당" & Trim(Me.ed명칭.Text)
                    Me.spread결산.ActiveSheet.Cells(16, 6).Text = "전" & Trim(Me.ed명칭.Text)
            End Select

            ' Values are written only after initSpread succeeds.
            If Not Me.initSpread Then
                ' Clearing happens after both aggregations, so a failed aggregation returns with
                ' the earlier figures still in the sheet.
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Return False
            End If

			''' 당일 계산....
            Dim n금액1 As Double
            ' For each flagged row, n금액1 is the amount shown in the cell and n금액2 the amount taken
            ' out of, or for expenses added back to, a displayed total. Each flag check sets both.
            Dim n금액2 As Double
			Dim n매출원가 As Double = 0
			Dim n전월매출원가 As Double = 0
			' Performance flags are read once from column 0 for the current column and then reused
			' for the previous column.
			Dim b순이익_흑자 As Boolean
            Dim b순이익_지출 As Boolean
            ' Set from the row-23 asset flag. It also chooses the inventory basis for both
            ' periods.
            Dim b당월_영업외수익_흑자 As Boolean

            ' Fetched again from ActiveSheet before each block and released after it.
            Dim sp As FarPoint.Win.Spread.SheetView

			'''' 매입/매출계....
			With Me.spread결산.ActiveSheet
                ' Column 1 is the total, 2 the supply value, 3 the VAT, and 4 to 8 are credit,
                ' cash, bank, card and bill. Rows 0 to 2 are purchases, sales and AS pre-shipment.
                .Cells(0, 2).Text = cls작업환경.format_internal(m_당일결산.상품.상품매입계.공급가)
				' The 상품 totals in rows 0 to 5 come from the current period only; the comparison
				' instance is not used there.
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

				.Cells(2, 2).Text = cls작업환경.format_internal(m_당일결산.상품.AS선출고계.공급가)
				.Cells(2, 3).Text = cls작업환경.format_internal(m_당일결산.상품.AS선출고계.부가세)
				.Cells(2, 1).Text = cls작업환경.format_internal(m_당일결산.상품.AS선출고계.합계금액)
				.Cells(2, 4).Text = cls작업환경.format_internal(m_당일결산.상품.AS선출고계.외상)
				.Cells(2, 5).Text = cls작업환경.format_internal(m_당일결산.상품.AS선출고계.현금)
				.Cells(2, 6).Text = cls작업환경.format_internal(m_당일결산.상품.AS선출고계.은행)
				.Cells(2, 7).Text = cls작업환경.format_internal(m_당일결산.상품.AS선출고계.카드)
				.Cells(2, 8).Text = cls작업환경.format_internal(m_당일결산.상품.AS선출고계.어음)

				' Column 1 holds the tax-included cost and margin, column 2 the tax-excluded ones.
				.Cells(3, 1).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출원가.매출원가세액포함)
				.Cells(4, 1).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출원가.매출이익세액포함)

				.Cells(3, 2).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출원가.매출원가)
				.Cells(4, 2).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출원가.매출이익)

				' Margin after card fees. The tax-included margin loses the tax-included fee, and
				' the tax-excluded margin loses the tax-excluded fee: 110,000 less a 3,000 fee
				' shows 107,000.
				.Cells(5, 1).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출원가.매출이익세액포함 - m_당일결산.상품.상품매출계.카드수수료)
				.Cells(5, 2).Text = cls작업환경.format_internal(m_당일결산.상품.상품매출원가.매출이익 - m_당일결산.상품.상품매출계.카드수수료세액미포함)
			End With

            ' Tax-excluded cost for each period, read after both aggregations have run.
            n매출원가 = m_당일결산.상품.상품매출원가.매출원가
            n전월매출원가 = c전기결산.상품.상품매출원가.매출원가

            ' The tax-excluded cost replaces the performance cost, so rows 8 to 11 agree with cell
            ' (3, 2). Sales of 1,000, cost 700, selling and admin 200, non-operating income 50 and
            ' expense 30 give a gross profit of 300, operating profit 100 and ordinary profit 120.
            m_당일결산.실적.상품매출원가 = n매출원가
            m_당일결산.실적.상품매출이익 = m_당일결산.실적.상품매출액 - m_당일결산.실적.상품매출원가
            m_당일결산.실적.영업이익 = m_당일결산.실적.상품매출이익 - m_당일결산.실적.판매비와관리비
            m_당일결산.실적.경상이익 = m_당일결산.실적.영업이익 + m_당일결산.실적.영업외수익 - m_당일결산.실적.영업외비용

            ' The comparison instance is derived the same way, so column 2 uses the same cost
            ' basis as column 1.
            c전기결산.실적.상품매출원가 = n전월매출원가
            c전기결산.실적.상품매출이익 = c전기결산.실적.상품매출액 - c전기결산.실적.상품매출원가
            c전기결산.실적.영업이익 = c전기결산.실적.상품매출이익 - c전기결산.실적.판매비와관리비
            c전기결산.실적.경상이익 = c전기결산.실적.영업이익 + c전기결산.실적.영업외수익 - c전기결산.실적.영업외비용

            ' Both flags start as included. Only a "False" flag in column 0 of row 12 or row 13
            ' clears them.
            b순이익_흑자 = True
            b순이익_지출 = True
            sp = Me.spread결산.ActiveSheet
            ' Column 1, rows 7 to 11, shows the current period's sales, cost, gross profit,
            ' selling and admin expenses, and operating profit.
            sp.Cells(7, 1).Text = cls작업환경.format_internal(m_당일결산.실적.상품매출액)
            sp.Cells(8, 1).Text = cls작업환경.format_internal(m_당일결산.실적.상품매출원가)
            sp.Cells(9, 1).Text = cls작업환경.format_internal(m_당일결산.실적.상품매출이익)
            sp.Cells(10, 1).Text = cls작업환경.format_internal(m_당일결산.실적.판매비와관리비)
            sp.Cells(11, 1).Text = cls작업환경.format_internal(m_당일결산.실적.영업이익)
            ' Column 0 of row 12 holds the include flag as text. Only the exact text "False"
            ' excludes non-operating income. The cell then shows 0, and the amount is taken out of
            ' the displayed ordinary profit: 120 with income of 50 excluded shows 70. Any other
            ' text, including empty, counts as included.
            If sp.Cells(12, 0).Text = "False" Then
                b순이익_흑자 = False
                n금액1 = 0
                n금액2 = m_당일결산.실적.영업외수익
            Else
                n금액1 = m_당일결산.실적.영업외수익
                n금액2 = 0
            End If
            ' Row 12, column 1, shows the non-operating income only when it is included.
            sp.Cells(12, 1).Text = cls작업환경.format_internal(n금액1)

            ' 경상이익_임시 is only the displayed figure. 경상이익 itself keeps the income and expense as
            ' derived above.
            m_당일결산.실적.경상이익_임시 = m_당일결산.실적.경상이익
            ' Subtracting 0 leaves the figure unchanged when the income is included.
            m_당일결산.실적.경상이익_임시 = m_당일결산.실적.경상이익_임시 - n금액2

            ' Same flag rule for non-operating expense, except that an excluded expense is added
            ' back: 70 with an expense of 30 excluded shows 100.
            If sp.Cells(ROW_실적_영업외비용, 0).Text = "False" Then
                b순이익_지출 = False
                n금액1 = 0
                n금액2 = m_당일결산.실적.영업외비용
            Else
                n금액1 = m_당일결산.실적.영업외비용
                n금액2 = 0
            End If
            sp.Cells(ROW_실적_영업외비용, 1).Text = cls작업환경.format_internal(n금액1)

            m_당일결산.실적.경상이익_임시 = m_당일결산.실적.경상이익_임시 + n금액2

            sp.Cells(ROW_실적_경상이익, 1).Text = cls작업환경.format_internal(m_당일결산.실적.경상이익_임시)

            ' Column 5, rows 7 to 12, lists cash, credit and card receipts and payments. No
            ' include flag applies to them.
            sp.Cells(7, 5).Text = cls작업환경.format_internal(m_당일결산.실적.현금입금계)
            sp.Cells(8, 5).Text = cls작업환경.format_internal(m_당일결산.실적.현금출금계)
            sp.Cells(9, 5).Text = cls작업환경.format_internal(m_당일결산.실적.외상입금계)
            sp.Cells(10, 5).Text = cls작업환경.format_internal(m_당일결산.실적.외상출금계)
            sp.Cells(11, 5).Text = cls작업환경.format_internal(m_당일결산.실적.카드입금계)
            sp.Cells(12, 5).Text = cls작업환경.format_internal(m_당일결산.실적.카드출금계)
            sp = Nothing

            sp = Me.spread결산.ActiveSheet
            ' Column 2 mirrors column 1, using the comparison instance.
            sp.Cells(7, 2).Text = cls작업환경.format_internal(c전기결산.실적.상품매출액)
            sp.Cells(8, 2).Text = cls작업환경.format_internal(c전기결산.실적.상품매출원가)
            sp.Cells(9, 2).Text = cls작업환경.format_internal(c전기결산.실적.상품매출이익)
            sp.Cells(10, 2).Text = cls작업환경.format_internal(c전기결산.실적.판매비와관리비)
            sp.Cells(11, 2).Text = cls작업환경.format_internal(c전기결산.실적.영업이익)

            ' The previous-period column reuses the flags read for the current column, so both
            ' columns include or exclude the same items.
            If b순이익_흑자 Then
                n금액1 = c전기결산.실적.영업외수익
                n금액2 = 0
            Else
                n금액1 = 0
                n금액2 = c전기결산.실적.영업외수익
            End If
            sp.Cells(12, 2).Text = cls작업환경.format_internal(n금액1)

            ' Starts from the comparison's own 경상이익 and applies the same exclusions as the current
            ' column.
            c전기결산.실적.경상이익_임시 = c전기결산.실적.경상이익
            c전기결산.실적.경상이익_임시 = c전기결산.실적.경상이익_임시 - n금액2

            If b순이익_지출 Then
                n금액1 = c전기결산.실적.영업외비용
                n금액2 = 0
            Else
                n금액1 = 0
                n금액2 = c전기결산.실적.영업외비용
            End If
            sp.Cells(ROW_실적_영업외비용, 2).Text = cls작업환경.format_internal(n금액1)

            c전기결산.실적.경상이익_임시 = c전기결산.실적.경상이익_임시 + n금액2

            sp.Cells(ROW_실적_경상이익, 2).Text = cls작업환경.format_internal(c전기결산.실적.경상이익_임시)

            sp.Cells(7, 6).Text = cls작업환경.format_internal(c전기결산.실적.현금입금계)
            sp.Cells(8, 6).Text = cls작업환경.format_internal(c전기결산.실적.현금출금계)
            sp.Cells(9, 6).Text = cls작업환경.format_internal(c전기결산.실적.외상입금계)
            sp.Cells(10, 6).Text = cls작업환경.format_internal(c전기결산.실적.외상출금계)
            sp.Cells(11, 6).Text = cls작업환경.format_internal(c전기결산.실적.카드입금계)
            sp.Cells(12, 6).Text = cls작업환경.format_internal(c전기결산.실적.카드출금계)
            sp = Nothing

            sp = Me.spread결산.ActiveSheet

            ' Column 3 is current minus previous: sales of 1,000 against 800 show 200.
            sp.Cells(7, 3).Text = cls작업환경.format_internal(m_당일결산.실적.상품매출액 - c전기결산.실적.상품매출액)
            sp.Cells(8, 3).Text = cls작업환경.format_internal(m_당일결산.실적.상품매출원가 - c전기결산.실적.상품매출원가)
            sp.Cells(9, 3).Text = cls작업환경.format_internal(m_당일결산.실적.상품매출이익 - c전기결산.실적.상품매출이익)
            sp.Cells(10, 3).Text = cls작업환경.format_internal(m_당일결산.실적.판매비와관리비 - c전기결산.실적.판매비와관리비)
            sp.Cells(11, 3).Text = cls작업환경.format_internal(m_당일결산.실적.영업이익 - c전기결산.실적.영업이익)
            ' An excluded performance row leaves its change cell blank instead of showing 0.
            If b순이익_흑자 Then
                sp.Cells(12, 3).Text = cls작업환경.format_internal(m_당일결산.실적.영업외수익 - c전기결산.실적.영업외수익)
            Else
                sp.Cells(12, 3).Text = ""
            End If
            If b순이익_지출 Then
                sp.Cells(ROW_실적_영업외비용, 3).Text = cls작업환경.format_internal(m_당일결산.실적.영업외비용 - c전기결산.실적.영업외비용)
            Else
                sp.Cells(ROW_실적_영업외비용, 3).Text = ""
            End If
            ' Uses the displayed 경상이익_임시 of both columns, so the change matches the two figures
            ' beside it.
            sp.Cells(ROW_실적_경상이익, 3).Text = cls작업환경.format_internal(m_당일결산.실적.경상이익_임시 - c전기결산.실적.경상이익_임시)

            ' Column 7 is the change from column 6 to column 5.
            sp.Cells(7, 7).Text = cls작업환경.format_internal(m_당일결산.실적.현금입금계 - c전기결산.실적.현금입금계)
            sp.Cells(8, 7).Text = cls작업환경.format_internal(m_당일결산.실적.현금출금계 - c전기결산.실적.현금출금계)
            sp.Cells(9, 7).Text = cls작업환경.format_internal(m_당일결산.실적.외상입금계 - c전기결산.실적.외상입금계)
            sp.Cells(10, 7).Text = cls작업환경.format_internal(m_당일결산.실적.외상출금계 - c전기결산.실적.외상출금계)
            sp.Cells(11, 7).Text = cls작업환경.format_internal(m_당일결산.실적.카드입금계 - c전기결산.실적.카드입금계)
            sp.Cells(12, 7).Text = cls작업환경.format_internal(m_당일결산.실적.카드출금계 - c전기결산.실적.카드출금계)
            sp = Nothing

            ' Stays False when the user lacks full rights. It is only read inside the full-rights
            ' blocks.
            b당월_영업외수익_흑자 = False
            sp = Me.spread결산.ActiveSheet

            ' Asset rows 17 to 21 are written for every user.
            sp.Cells(17, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.현금잔액)
            sp.Cells(18, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.은행잔액)
            sp.Cells(19, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.외상매출금)
            sp.Cells(20, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.카드잔액)
            sp.Cells(21, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.받을어음)

            ' Asset rows 22 to 28 are written only with full rights.
            If m_사용권한.have모든권한() Then
                sp.Cells(22, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.대여금)
                ' Here the test is for the exact text "True", so an empty flag cell counts as
                ' excluded. This flag also picks the inventory basis below: included uses the
                ' tax-excluded stock amount, excluded the tax-included one.
                If sp.Cells(23, 0).Text = "True" Then
                    b당월_영업외수익_흑자 = True
					n금액1 = m_당일결산.시재.자산.기타당좌자산
					n금액2 = 0
                Else
                    b당월_영업외수익_흑자 = False
                    n금액1 = 0
                    n금액2 = m_당일결산.시재.자산.기타당좌자산
                End If
                sp.Cells(23, 1).Text = cls작업환경.format_internal(n금액1)
                ' An excluded item is subtracted from the quick-asset total and, further down,
                ' from the asset total. The stored 당좌자산합계 and 자산총계 are not changed by this.
                m_당일결산.시재.자산.당좌자산합계_임시 = m_당일결산.시재.자산.당좌자산합계 - n금액2
                sp.Cells(24, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.당좌자산합계_임시)

                ' Inventory has to be chosen before the totals below, because they are rebuilt
                ' from it.
                If Common.g_작업환경.b결산보고서_재고자산_재고장사용여부 Then
                    If b당월_영업외수익_흑자 Then
                        m_당일결산.시재.자산.재고자산 = m_당일결산.시재.자산.재고금액세액미포함
                    Else
                        m_당일결산.시재.자산.재고자산 = m_당일결산.시재.자산.재고금액세액포함
                    End If
                End If

                ' Rebuilt so the chosen inventory reaches both totals. Quick assets of 500,
                ' inventory 300, non-current 200 and other non-current 0 give 1,000. With 40 of
                ' other quick assets excluded, row 28 shows 960.
                With m_당일결산.시재.자산
                    .유동자산 = .당좌자산합계 + .재고자산
                    .자산총계 = .유동자산 + .비유동자산 + .기타비유동자산
                End With

                ' Inventory is shown after the rebuild, on whichever basis was chosen.
                sp.Cells(25, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.재고자산)
                sp.Cells(26, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.비유동자산)
                sp.Cells(27, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.기타비유동자산)

                ' n금액2 still holds the other-quick-asset amount set by the row-23 flag, since
                ' nothing in between reassigns it. Any code added in between must keep it intact.
                m_당일결산.시재.자산.자산총계_임시 = m_당일결산.시재.자산.자산총계 - n금액2
                sp.Cells(28, 1).Text = cls작업환경.format_internal(m_당일결산.시재.자산.자산총계_임시)
            End If

            ' Liability rows 17 and 18 are written for every user; the rows below need full
            ' rights.
            sp.Cells(17, 5).Text = cls작업환경.format_internal(m_당일결산.시재.부채.외상매입금)
            sp.Cells(18, 5).Text = cls작업환경.format_internal(m_당일결산.시재.부채.지급어음)
            If m_사용권한.have모든권한() Then
                sp.Cells(19, 5).Text = cls작업환경.format_internal(m_당일결산.시재.부채.미지급금)
                sp.Cells(20, 5).Text = cls작업환경.format_internal(m_당일결산.시재.부채.차입금)
                sp.Cells(21, 5).Text = cls작업환경.format_internal(m_당일결산.시재.부채.선수금)
                ' Liability flags sit in column 4. Each excluded item is subtracted from both the
                ' current-liability and the total-liability figure, and the subtractions add up.
                ' With 예수금 of 10 and 기타유동부채 of 5 both excluded, a total of 200 shows 185.
                If sp.Cells(22, 4).Text = "True" Then
                    n금액1 = m_당일결산.시재.부채.예수금
                    n금액2 = 0
                Else
                    n금액1 = 0
                    n금액2 = m_당일결산.시재.부채.예수금
                End If
                sp.Cells(22, 5).Text = cls작업환경.format_internal(n금액1)
                ' First flagged liability: both adjusted totals start from the stored totals.
                m_당일결산.시재.부채.유동부채합계_임시 = m_당일결산.시재.부채.유동부채합계 - n금액2
                m_당일결산.시재.부채.부채총계_임시 = m_당일결산.시재.부채.부채총계 - n금액2

                ' 가수금 has no flag and is written in full.
                sp.Cells(23, 5).Text = cls작업환경.format_internal(m_당일결산.시재.부채.가수금)
                If sp.Cells(24, 4).Text = "True" Then
                    n금액1 = m_당일결산.시재.부채.기타유동부채
                    n금액2 = 0
                Else
                    n금액1 = 0
                    n금액2 = m_당일결산.시재.부채.기타유동부채
                End If
                sp.Cells(24, 5).Text = cls작업환경.format_internal(n금액1)
                ' Second flagged liability: it is subtracted from the already adjusted totals, so
                ' the two exclusions accumulate.
                m_당일결산.시재.부채.유동부채합계_임시 = m_당일결산.시재.부채.유동부채합계_임시 - n금액2
                m_당일결산.시재.부채.부채총계_임시 = m_당일결산.시재.부채.부채총계_임시 - n금액2

                sp.Cells(25, 5).Text = cls작업환경.format_internal(m_당일결산.시재.부채.유동부채합계_임시)
                sp.Cells(26, 5).Text = cls작업환경.format_internal(m_당일결산.시재.부채.비유동부채)
                sp.Cells(27, 5).Text = cls작업환경.format_internal(m_당일결산.시재.부채.부채총계_임시)

                ' Net assets use both adjusted totals. 자산총계_임시 is set only inside the asset block
                ' above, which runs under the same rights check.
                sp.Cells(28, 5).Text = cls작업환경.format_internal(m_당일결산.시재.자산.자산총계_임시 - m_당일결산.시재.부채.부채총계_임시)
            End If

            ' Comparison balances in column 2 mirror column 1 and read the same flag cells.
            sp.Cells(17, 2).Text = cls작업환경.format_internal(c전기결산.시재.자산.현금잔액)
            sp.Cells(18, 2).Text = cls작업환경.format_internal(c전기결산.시재.자산.은행잔액)
            sp.Cells(19, 2).Text = cls작업환경.format_internal(c전기결산.시재.자산.외상매출금)
            sp.Cells(20, 2).Text = cls작업환경.format_internal(c전기결산.시재.자산.카드잔액)
            sp.Cells(21, 2).Text = cls작업환경.format_internal(c전기결산.시재.자산.받을어음)

            If m_사용권한.have모든권한() Then
                sp.Cells(22, 2).Text = cls작업환경.format_internal(c전기결산.시재.자산.대여금)
                ' Reads the same row-23 flag cell, so the comparison excludes the same item as the
                ' current column.
                If sp.Cells(23, 0).Text = "True" Then
                    n금액1 = c전기결산.시재.자산.기타당좌자산
                    n금액2 = 0
                Else
                    n금액1 = 0
                    n금액2 = c전기결산.시재.자산.기타당좌자산
                End If
                sp.Cells(23, 2).Text = cls작업환경.format_internal(n금액1)
                c전기결산.시재.자산.당좌자산합계_임시 = c전기결산.시재.자산.당좌자산합계 - n금액2
                sp.Cells(24, 2).Text = cls작업환경.format_internal(c전기결산.시재.자산.당좌자산합계_임시)

                If Common.g_작업환경.b결산보고서_재고자산_재고장사용여부 Then
                    ' Tests the current-period flag, so both periods value inventory on the same
                    ' basis.
                    If b당월_영업외수익_흑자 Then
                        c전기결산.시재.자산.재고자산 = c전기결산.시재.자산.재고금액세액미포함
                    Else
                        c전기결산.시재.자산.재고자산 = c전기결산.시재.자산.재고금액세액포함
                    End If
                End If

                ' Rebuilt as for the current period, so the chosen inventory reaches the
                ' comparison totals.
                With c전기결산.시재.자산
                    .유동자산 = .당좌자산합계 + .재고자산
                    .자산총계 = .유동자산 + .비유동자산 + .기타비유동자산
                End With

                sp.Cells(25, 2).Text = cls작업환경.format_internal(c전기결산.시재.자산.재고자산)
                sp.Cells(26, 2).Text = cls작업환경.format_internal(c전기결산.시재.자산.비유동자산)
                sp.Cells(27, 2).Text = cls작업환경.format_internal(c전기결산.시재.자산.기타비유동자산)

                ' As above, n금액2 is the comparison's excluded other-quick-asset amount from the
                ' flag check just above.
                c전기결산.시재.자산.자산총계_임시 = c전기결산.시재.자산.자산총계 - n금액2
                sp.Cells(28, 2).Text = cls작업환경.format_internal(c전기결산.시재.자산.자산총계_임시)
            End If

            ' Comparison liabilities in column 6 use the same column-4 flags and cumulative
            ' subtraction as column 5.
            sp.Cells(17, 6).Text = cls작업환경.format_internal(c전기결산.시재.부채.외상매입금)
            sp.Cells(18, 6).Text = cls작업환경.format_internal(c전기결산.시재.부채.지급어음)
            If m_사용권한.have모든권한() Then
                sp.Cells(19, 6).Text = cls작업환경.format_internal(c전기결산.시재.부채.미지급금)
                sp.Cells(20, 6).Text = cls작업환경.format_internal(c전기결산.시재.부채.차입금)
                sp.Cells(21, 6).Text = cls작업환경.format_internal(c전기결산.시재.부채.선수금)
                If sp.Cells(22, 4).Text = "True" Then
                    n금액1 = c전기결산.시재.부채.예수금
                    n금액2 = 0
                Else
                    n금액1 = 0
                    n금액2 = c전기결산.시재.부채.예수금
                End If
                sp.Cells(22, 6).Text = cls작업환경.format_internal(n금액1)
                c전기결산.시재.부채.유동부채합계_임시 = c전기결산.시재.부채.유동부채합계 - n금액2
                c전기결산.시재.부채.부채총계_임시 = c전기결산.시재.부채.부채총계 - n금액2

                sp.Cells(23, 6).Text = cls작업환경.format_internal(c전기결산.시재.부채.가수금)
                If sp.Cells(24, 4).Text = "True" Then
                    n금액1 = c전기결산.시재.부채.기타유동부채
                    n금액2 = 0
                Else
                    n금액1 = 0
                    n금액2 = c전기결산.시재.부채.기타유동부채
                End If
                sp.Cells(24, 6).Text = cls작업환경.format_internal(n금액1)
                c전기결산.시재.부채.유동부채합계_임시 = c전기결산.시재.부채.유동부채합계_임시 - n금액2
                c전기결산.시재.부채.부채총계_임시 = c전기결산.시재.부채.부채총계_임시 - n금액2

                sp.Cells(25, 6).Text = cls작업환경.format_internal(c전기결산.시재.부채.유동부채합계_임시)
                sp.Cells(26, 6).Text = cls작업환경.format_internal(c전기결산.시재.부채.비유동부채)
                sp.Cells(27, 6).Text = cls작업환경.format_internal(c전기결산.시재.부채.부채총계_임시)

                ' Comparison net assets are taken from the two adjusted comparison totals.
                sp.Cells(28, 6).Text = cls작업환경.format_internal(c전기결산.시재.자산.자산총계_임시 - c전기결산.시재.부채.부채총계_임시)
            End If

            ' Column 3 of the balance block is current minus previous for each asset row.
            sp.Cells(17, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.현금잔액 - c전기결산.시재.자산.현금잔액)
            sp.Cells(18, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.은행잔액 - c전기결산.시재.자산.은행잔액)
            sp.Cells(19, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.외상매출금 - c전기결산.시재.자산.외상매출금)
            sp.Cells(20, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.카드잔액 - c전기결산.시재.자산.카드잔액)
            sp.Cells(21, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.받을어음 - c전기결산.시재.자산.받을어음)

            If m_사용권한.have모든권한() Then
                sp.Cells(22, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.대여금 - c전기결산.시재.자산.대여금)

                ' Unlike the performance rows, an excluded asset or liability item shows a change
                ' of 0, not a blank.
                If sp.Cells(23, 0).Text = "True" Then
                    n금액1 = m_당일결산.시재.자산.기타당좌자산 - c전기결산.시재.자산.기타당좌자산
                Else
                    n금액1 = 0
                End If
                sp.Cells(23, 3).Text = cls작업환경.format_internal(n금액1)
                ' Changes in the totals use the adjusted figures, so they agree with the displayed
                ' columns 1 and 2.
                sp.Cells(24, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.당좌자산합계_임시 - c전기결산.시재.자산.당좌자산합계_임시)
                sp.Cells(25, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.재고자산 - c전기결산.시재.자산.재고자산)
                sp.Cells(26, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.비유동자산 - c전기결산.시재.자산.비유동자산)
                sp.Cells(27, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.기타비유동자산 - c전기결산.시재.자산.기타비유동자산)
                sp.Cells(28, 3).Text = cls작업환경.format_internal(m_당일결산.시재.자산.자산총계_임시 - c전기결산.시재.자산.자산총계_임시)
            End If

			' Column 7 is current minus previous for each liability row, with the same split
			' between all users and full rights.
			sp.Cells(17, 7).Text = cls작업환경.format_internal(m_당일결산.시재.부채.외상매입금 - c전기결산.시재.부채.외상매입금)
			sp.Cells(18, 7).Text = cls작업환경.format_internal(m_당일결산.시재.부채.지급어음 - c전기결산.시재.부채.지급어음)
			If m_사용권한.have모든권한() Then
				sp.Cells(19, 7).Text = cls작업환경.format_internal(m_당일결산.시재.부채.미지급금 - c전기결산.시재.부채.미지급금)
				sp.Cells(20, 7).Text = cls작업환경.format_internal(m_당일결산.시재.부채.차입금 - c전기결산.시재.부채.차입금)
                sp.Cells(21, 7).Text = cls작업환경.format_internal(m_당일결산.시재.부채.선수금 - c전기결산.시재.부채.선수금)
                If sp.Cells(22, 4).Text = "True" Then
                    n금액1 = m_당일결산.시재.부채.예수금 - c전기결산.시재.부채.예수금
                Else
                    n금액1 = 0
                End If
                sp.Cells(22, 7).Text = cls작업환경.format_internal(n금액1)
                sp.Cells(23, 7).Text = cls작업환경.format_internal(m_당일결산.시재.부채.가수금 - c전기결산.시재.부채.가수금)
                If sp.Cells(24, 4).Text = "True" Then
                    n금액1 = m_당일결산.시재.부채.기타유동부채 - c전기결산.시재.부채.기타유동부채
                Else
                    n금액1 = 0
                End If
                sp.Cells(24, 7).Text = cls작업환경.format_internal(n금액1)
                sp.Cells(25, 7).Text = cls작업환경.format_internal(m_당일결산.시재.부채.유동부채합계_임시 - c전기결산.시재.부채.유동부채합계_임시)
                sp.Cells(26, 7).Text = cls작업환경.format_internal(m_당일결산.시재.부채.비유동부채 - c전기결산.시재.부채.비유동부채)
                sp.Cells(27, 7).Text = cls작업환경.format_internal(m_당일결산.시재.부채.부채총계_임시 - c전기결산.시재.부채.부채총계_임시)

                ' Change in net assets is current net minus previous net: 960 - 185 = 775 against
                ' a previous 730 shows 45.
                sp.Cells(28, 7).Text = cls작업환경.format_internal((m_당일결산.시재.자산.자산총계_임시 - m_당일결산.시재.부채.부채총계_임시) - (c전기결산.시재.자산.자산총계_임시 - c전기결산.시재.부채.부채총계_임시))
            End If
			sp = Nothing

		Catch ex As Exception
			' Reports the exception under this screen's id before returning False.
			Common.disErrMsg(Me.SCR_ID, "오류가 발생되었습니다.", ex, 0)
			Me.Cursor = System.Windows.Forms.Cursors.Default
			Return False
		End Try

		' Reached only on success. Focus moves to the sheet and the cursor is restored.
		Me.spread결산.Focus()
		Me.Cursor = System.Windows.Forms.Cursors.Default

		' Re-enables the event handlers after a successful display.
		m_bDoEvents = True

		Return True
	End Function

#End Region

    ' 앞선 집계의 금액을 지운다. 항목명과 기간 제목처럼 숫자가 아닌 글자는 그대로 둔다.
    Private Function initSpread() As Boolean
        ' Column 0 is never visited, so the row labels and the include flags kept there are not
        ' touched.
        Try
            With spread결산.ActiveSheet
                For row As Integer = 0 To .RowCount - 1
                    For col As Integer = 1 To .ColumnCount - 1
                        ' Only text that IsNumeric accepts is cleared. Blank cells and headings
                        ' such as 당일 are left as they are.
                        If Microsoft.VisualBasic.Information.IsNumeric(.Cells(row, col).Text) Then .Cells(row, col).Text = ""
                    Next
                Next
            End With
            ' Returned once every cell has been checked.
            Return True
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Reached only after an exception, which has already been reported above.
        Return False
    End Function

#Region "화면 준비"
    ''' <summary>
    ''' Loads this user's rights for the screen and enables the tools to match. The process methods
    ''' check these Enabled states again, so the states gate each action whatever triggers it.
    ''' </summary>
    Private Sub setAuthority()
        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            ' A failed read or a deny right throws, which stops initForms. The Load handler then
            ' sets m_b오류발생 and closes the form.
            If .read사용권한레코드() = False OrElse .have거부권한() Then
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
            ' Cost recalculation needs modify or full rights.
            Toolbars.Tools("매출원가재계산").SharedProps.Enabled = .have수정권한() Or .have모든권한()
            For Each strTool As String In New String() {"엑셀파일로저장", "미리보기", "인쇄"}
                ' Excel save, preview and print need print or full rights.
                Toolbars.Tools(strTool).SharedProps.Enabled = .have인쇄권한() Or .have모든권한()
            Next
            pm시재인쇄.Enabled = .have인쇄권한() Or .have모든권한()
            ' The context-menu Excel item follows the state of the print item.
            pm엑셀파일로저장.Enabled = pm시재인쇄.Enabled
        End With
    End Sub

    ' 호출한 화면이 넘긴 작업종류("일", "5" 등)와 기준일로 보고서종류와 검색기간을 정한다.
    Public Function initForms() As Boolean
        ' Rights are checked first, so a refused user never gets the site list or dates filled in.
        setAuthority()
        cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        spread결산.ContextMenu = ContextMenu1
        ' "전체" is inserted at index 0, ahead of the site list, and is selected by default.
        cb사업장.Items.Clear()
        cb사업장.Items.Add("전체")
        cls사업장정보.load목록(cb사업장)
        cb사업장.SelectedIndex = 0
        ed명칭.Text = "기간"
        lb전표개수.Text = ""
        ' An unset Date keeps the default year 1, so a caller that passed no reference date gets
        ' the work date.
        If m_dt기준일.Year = 1 Then m_dt기준일 = g_작업환경.작업일자
        dt시작일자.Value = m_dt기준일
        dt종료일자.Value = m_dt기준일
        Select Case m_str작업종류
            ' Both the text "월" and the class constant select the monthly button.
            Case "월", cls결산보고서종류.월 : rb월.Checked = True
            Case "기간", cls결산보고서종류.기간
                ' A period report starts on day 1 of the reference month and ends on the reference
                ' date.
                dt시작일자.Value = New Date(m_dt기준일.Year, m_dt기준일.Month, 1)
                rb기간.Checked = True
            Case Else : rb일.Checked = True
        End Select
        ' Called directly because m_bDoEvents is False during Load, so the CheckedChanged handler
        ' ignores the button changes made above.
        set검색기간()
        Return True
    End Function

    ' 일간은 시작일 하루, 월간은 시작일이 든 달 전체, 기간은 고른 기간이다.
    Private Sub set검색기간()
        ' The report type stored here is the value 집계및표시 switches on.
        If rb일.Checked Then
            m_당일결산.보고서종류 = cls결산보고서종류.일
            dt종료일자.Value = dt시작일자.Value
        ElseIf rb월.Checked Then
            m_당일결산.보고서종류 = cls결산보고서종류.월
            ' Monthly: the start snaps to day 1, and the end is one month later less a day, so a
            ' start in a 30-day month ends on day 30.
            dt시작일자.Value = New Date(dt시작일자.Value.Year, dt시작일자.Value.Month, 1)
            dt종료일자.Value = dt시작일자.Value.AddMonths(1).AddDays(-1)
        Else
            ' Period: the picked start and end dates are kept as they are.
            m_당일결산.보고서종류 = cls결산보고서종류.기간
        End If
        ' The end date and the heading name can be edited only for a period report.
        dt종료일자.Enabled = rb기간.Checked
        ed명칭.Enabled = rb기간.Checked
    End Sub
#End Region

#Region "조회 및 처리"
    ''' <summary>
    ''' Applies the report type again first, so dates edited since the last radio change are
    ''' normalized before aggregation.
    ''' </summary>
    Private Sub process검색(Optional ByVal b매출원가재계산 As Boolean = False)
        set검색기간()
        집계및표시(b매출원가재계산)
    End Sub

    Private Sub process매출원가재계산()
        ' Does nothing unless setAuthority enabled the tool.
        If Toolbars.Tools("매출원가재계산").SharedProps.Enabled = False Then Exit Sub
        process검색(True)
    End Sub

    Private Sub process엑셀파일로저장()
        If Toolbars.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub
        ' Exports the sheet as it is currently displayed.
        cls인쇄.save엑셀파일(spread결산, SCR_ID)
    End Sub

    Private Sub process인쇄(ByVal b미리보기 As Boolean)
        ' Print and preview both check the state of the 인쇄 tool.
        If Toolbars.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub
        cls인쇄.printSpread(spread결산, SCR_ID, UltraPrintDocument1, PrintDialog1, PrintPreviewDialog1, b미리보기)
    End Sub
#End Region

#Region "화면 Handling Event"
    Private Sub frm2530_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Handlers stay disabled until initForms has finished setting the controls.
            m_bDoEvents = False
            initForms()
            m_bDoEvents = True
        Catch ex As Exception
            ' Public flag the caller can check after the form has closed itself.
            m_b오류발생 = True
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
        End Try
    End Sub

    Private Sub frm2530_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(SCR_ID, "")
        ' The first activation maximizes the form and loads the report. Later activations only
        ' update the timer and the work state.
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            process검색()
        End If
    End Sub

    Private Sub frm2530_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Passes an empty text for this screen, as Activated does on entry.
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub rb보고서종류_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb일.CheckedChanged, rb월.CheckedChanged, rb기간.CheckedChanged
        ' CheckedChanged fires for both the button losing the check and the one gaining it. Only
        ' the newly checked button acts.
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

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles Toolbars.ToolClick
        ' Ignored while handlers are disabled.
        If m_bDoEvents = False Then Exit Sub
        ' Errors from any tool action are reported here instead of propagating.
        Try
            Select Case e.Tool.Key
                Case "새로고치기" : process검색()
                Case "매출원가재계산" : process매출원가재계산()
                Case "엑셀파일로저장" : process엑셀파일로저장()
                Case "미리보기" : process인쇄(True)
                Case "인쇄" : process인쇄(False)
                ' Closing goes through the Closing handler, which updates the work state for this
                ' screen.
                Case "닫기" : Me.Close()
            End Select
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region
End Class
