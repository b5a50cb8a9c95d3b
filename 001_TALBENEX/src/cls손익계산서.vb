' Builds a two-period income statement (current and prior) on the active sheet of a FarPoint
' spread, from account categories, accounts and daily account totals read over ODBC.
' loadSpread손익계산서 is the entry point. It keeps the spread and calls initFirst to derive the period
' number, prior-period dates and heading texts, then runs one query and walks its rows in category
' order. For each row it decides whether to draw it, looks ahead to sum category subtotals, adds
' the amounts to per-identifier totals and, when a level-1 category ends, draws the derived profit
' line. drawHeader starts each 53-row page and drawData writes one line and advances m_row, with
' the public row fields carrying values from the loop to drawData.
Imports System.Data.Odbc

''' <summary>
''' Each loadSpread손익계산서 call resets paging, numbering and totals through initFirst, so an instance
''' can be loaded again with new dates.
''' </summary>
Public Class cls손익계산서
    Public className As Object = MSG_제목

    ''' <summary>
    ''' The caller sets 시작일자 and 종료일자 before loadSpread손익계산서; initFirst derives the prior period,
    ''' the period number and the heading texts from them.
    ''' </summary>
    Public 시작일자 As Date
    Public 종료일자 As Date
    ''' <summary>
    ''' Computed by initFirst, so any value set before loading is overwritten.
    ''' </summary>
    Public 전기시작일자 As Date
    Public 전기종료일자 As Date

    ''' <summary>
    ''' Fields for the row being processed: the loop fills them from the query row and drawData
    ''' reads them, so they must hold the intended line before each drawData call; initData clears
    ''' most of them per row.
    ''' </summary>
    Public 분류레벨 As Integer
    Public 계정분류코드 As String
    Public 계정분류명 As String
    Public 상위식별자 As String
    Public 식별자 As String
    Public 계정과목분류레벨 As Integer
    Public 계정코드 As String
    Public 계정명 As String
    ''' <summary>
    ''' 차대변구분 is the sign direction chosen from 식별자 ('대' for 매출액 and 영업외수익, '차' otherwise); 차대변구분2
    ''' is the account's own side from the query, used only to filter rows.
    ''' </summary>
    Public 차대변구분 As String
    Public 차대변구분2 As String
    Public 이전차대변구분2 As String
    Public 당기차변합계 As Double
    Public 당기대변합계 As Double
    Public 당기잔액 As Double
    Public 이전당기잔액 As Double
    Public 전기차변합계 As Double
    Public 전기대변합계 As Double
    Public 전기잔액 As Double
    Public 이전전기잔액 As Double

    ''' <summary>
    ''' Period number shown in the headings; initFirst computes it and uses 2 when no opening date
    ''' is configured.
    ''' </summary>
    Public m_당기기수 As Integer
    ''' <summary>
    ''' Running totals per identifier, zeroed by init소계 and added to only for drawn account rows;
    ''' the derived profit lines are computed from them.
    ''' </summary>
    Public 당기매출액 As Double
    Public 당기매출원가 As Double
    Public 당기매출총이익 As Double
    Public 당기판관비 As Double
    Public 당기영업이익 As Double
    Public 당기영업외수익 As Double
    Public 당기영업외비용 As Double
    Public 당기법인세비용차감전순손익 As Double
    Public 당기법인세비용 As Double
    Public 당기순손익 As Double
    Public 당기주당손익 As Double
    Public 전기매출액 As Double
    Public 전기매출원가 As Double
    Public 전기매출총이익 As Double
    Public 전기판관비 As Double
    Public 전기영업이익 As Double
    Public 전기영업외수익 As Double
    Public 전기영업외비용 As Double
    Public 전기법인세비용차감전순손익 As Double
    Public 전기법인세비용 As Double
    Public 전기순손익 As Double
    Public 전기주당손익 As Double

    ''' <summary>
    ''' When False, account rows whose current and prior balances are both zero are not drawn.
    ''' </summary>
    Public b잔액0포함 As Boolean = False

    Public Const MSG_제목 = "손익계산서"
    Public COLOR_LINE As System.Drawing.Color = Color.Black
    ''' <summary>
    ''' Each page holds 53 rows: header rows 0 to 4 and 48 data rows from ROW_DATA_START, that is
    ''' rows 5 to 52.
    ''' </summary>
    Public Const ROW_제목 = 0
    Public Const ROW_HEIGHT_제목 = 33
    Public Const ROW_당기 = 1
    Public Const ROW_전기 = 2
    Public Const ROW_회사명 = 2
    Public Const ROW_기번 = 3
    Public Const ROW_FOOTER = 52
    Public Const ROW_DATA_START = 5
    Public Const ROW_DATA_COUNT = 48
    ''' <summary>
    ''' drawHeader places page n at (n-1)*ROW_COUNT, and drawData grows the sheet in whole multiples
    ''' of this value.
    ''' </summary>
    Public Const ROW_COUNT = 53
    '' Column
    Public Const COL_제목 = 2
    Public Const COL_기간 = 2

    Public Const COL_회사명 = 0

    ''' <summary>
    ''' The subject text spans columns 0 to 2. Current-period amounts use column 3 for item lines
    ''' and column 4 for category-level lines, and prior-period amounts use columns 5 and 6 the same
    ''' way.
    ''' </summary>
    Public Const COL_계정과목 = 0

    Public Const COL_당기금액 = 3
    Public Const COL_당기잔액 = 4
    Public Const COL_전기금액 = 5
    Public Const COL_전기잔액 = 6

    ''' <summary>
    ''' Shares column 6 with 전기잔액, but only on the header row that also holds the company name.
    ''' </summary>
    Public Const COL_단위 = 6
    Public Const COL_COUNT = 7

    Dim m_str당기기수 As String
    Dim m_str당기기수2 As String
    Dim m_str전기기수 As String
    Dim m_str전기기수2 As String
    Dim m_str당기 As String
    Dim m_str전기 As String
    Dim m_str단위 As String

    ''' <summary>
    ''' Next sheet row to write; drawHeader resets it to the page start plus the header rows and
    ''' drawData advances it by one.
    ''' </summary>
    Private m_row As Integer
    Private m_pageNo As Integer
    ''' <summary>
    ''' Page whose header was last drawn; -1 means none yet, which stops a footer from being drawn
    ''' before the first header.
    ''' </summary>
    Private m_oldPageNo As Integer
    Private m_pageCount As Integer

    Private m_spread As FarPoint.Win.Spread.FpSpread
    Private m_scrid As String

    ''' <summary>
    ''' One border factory and one pair of cell types are reused for every cell written.
    ''' </summary>
    Dim lbd As New FarPoint.Win.LineBorderFactory
    Dim tcell As New FarPoint.Win.Spread.CellType.TextCellType
    Dim ncell As New FarPoint.Win.Spread.CellType.NumberCellType

    Dim font As Drawing.Font
    Dim m_nLineThick As Integer = 1

    ''' <summary>
    ''' One counter per level 1 to 5, indexed by level-1, holding the number the next line at that
    ''' level will show; drawData bumps its own level and resets every deeper one to 1.
    ''' </summary>
    Dim m_LevelNo() As Integer = {0, 0, 0, 0, 0}
    ''' <summary>
    ''' Last category code seen at each level, indexed by level-1; a row whose code differs from
    ''' this entry is the first of its category and triggers the subtotal lookahead.
    ''' </summary>
    Dim m_이전계정분류코드() As String = {"", "", "", "", ""}

    ''' <summary>
    ''' Numerals for level-2 lines, selected by the level-2 counter minus one.
    ''' </summary>
    Dim strNumberList1() As Object = {"I", "II", "III", "IV", "V", "VI", "VII", "VIII", "IX", "X", "XI", "XII", "XIII"}

    ''' <summary>
    ''' Resets paging, numbering and totals and builds the heading strings; it must run before any
    ''' drawing, because drawHeader reads those strings.
    ''' </summary>
    Private Sub initFirst()
        Call cls공통.setNumCellValue(ncell, 0)

        m_row = 0
        m_pageNo = 0
        m_oldPageNo = -1
        m_pageCount = 0
        m_spread.ActiveSheet.RowCount = 0

        ' Period number = end year - opening year + 1; for example, an end year three years after
        ' the opening year gives period 4.
        m_당기기수 = 2
        If g_작업환경.str개업년월일 <> "" Then
            m_당기기수 = 종료일자.Year - g_작업환경.개업년월일.Year + 1
            ' A calendar year-end keeps the computed number. Otherwise a first period whose
            ' opening month is before the closing month becomes period 2, for example opening
            ' month 3 with closing month 6.
            If (g_작업환경.결산월일.Month = 12) And (g_작업환경.결산월일.Day = 31) Then
            Else
                If (m_당기기수 = 1) And (g_작업환경.개업년월일.Month < g_작업환경.결산월일.Month) Then
                    m_당기기수 = m_당기기수 + 1
                End If
            End If
        End If

        Dim i As Integer
        Dim year, month, day As Integer
        ' The prior period uses the same month and day one year earlier, with the day clamped to
        ' that month's length, so a leap-day date becomes the 28th in a non-leap prior year.
        year = 시작일자.Year - 1
        month = 시작일자.Month
        day = DateTime.DaysInMonth(year, month)
        If 시작일자.Day < day Then
            day = 시작일자.Day
        End If
        전기시작일자 = Date.Parse(Format(year, "0000") & "-" & Format(month, "00") & "-" & Format(day, "00"))

        year = 종료일자.Year - 1
        month = 종료일자.Month
        day = DateTime.DaysInMonth(year, month)
        If 종료일자.Day < day Then
            day = 종료일자.Day
        End If
        전기종료일자 = Date.Parse(Format(year, "0000") & "-" & Format(month, "00") & "-" & Format(day, "00"))

        m_str단위 = "(단위:원)"
        m_str당기기수 = "제" & m_당기기수 & "기"
        m_str전기기수 = ""
        ' Prior-period labels exist only from period 2 on; in period 1 they stay empty and
        ' drawHeader leaves the prior-period line blank.
        If (m_당기기수 >= 2) Then
            m_str전기기수 = "제" & (m_당기기수 - 1) & "기"
        End If
        m_str당기기수2 = "제 " & (m_당기기수) & " (당) 기"
        m_str전기기수2 = ""
        If (m_당기기수 >= 2) Then
            m_str전기기수2 = "제 " & (m_당기기수 - 1) & " (전) 기"
        End If
        m_str당기 = cls공통.getStrDate년월일(시작일자, False) & "부터 " & cls공통.getStrDate년월일(종료일자, False) & "까지"
        m_str전기 = cls공통.getStrDate년월일(전기시작일자, False) & "부터 " & cls공통.getStrDate년월일(전기종료일자, False) & "까지"

        ' Counters start at 1, so the first level-2 line shows "I." and the first level-3 line
        ' shows "1.".
        For i = 0 To UBound(m_LevelNo)
            m_LevelNo(i) = 1
        Next

        For i = 0 To UBound(m_이전계정분류코드)
            m_이전계정분류코드(i) = ""
        Next

        이전차대변구분2 = ""
        이전당기잔액 = 0
        이전전기잔액 = 0

        Call init소계()
    End Sub

    ''' <summary>
    ''' Zeroes every running total, so derived lines from a previous load cannot leak into this one.
    ''' </summary>
    Private Sub init소계()
        당기매출액 = 0
        당기매출원가 = 0
        당기매출총이익 = 0
        당기판관비 = 0
        당기영업이익 = 0
        당기영업외수익 = 0
        당기영업외비용 = 0
        당기법인세비용차감전순손익 = 0
        당기법인세비용 = 0
        당기순손익 = 0
        당기주당손익 = 0
        전기매출액 = 0
        전기매출원가 = 0
        전기매출총이익 = 0
        전기판관비 = 0
        전기영업이익 = 0
        전기영업외수익 = 0
        전기영업외비용 = 0
        전기법인세비용차감전순손익 = 0
        전기법인세비용 = 0
        전기순손익 = 0
        전기주당손익 = 0
    End Sub

    ''' <summary>
    ''' Per-row clear of amounts and texts; 계정분류코드 and 식별자 are not cleared here, because the loop
    ''' always reassigns them right after.
    ''' </summary>
    Private Sub initData()
        당기차변합계 = 0
        당기대변합계 = 0
        당기잔액 = 0
        전기차변합계 = 0
        전기대변합계 = 0
        전기잔액 = 0

        분류레벨 = 0
        계정분류명 = ""
        상위식별자 = ""
        계정과목분류레벨 = 0
        계정코드 = ""
        계정명 = ""
        차대변구분 = ""
        차대변구분2 = ""
    End Sub

    ''' <summary>
    ''' Writes the five header rows of page m_pageNo from (m_pageNo-1)*ROW_COUNT and leaves m_row at
    ''' the first data row. For example, page 2 fills rows 53 to 57 and leaves m_row at 58. On an
    ''' exception it reports through disErrMsg and returns False.
    ''' </summary>
    Private Function drawHeader() As Boolean
        Dim bRet As Boolean = True
        Try
            m_row = (m_pageNo - 1) * ROW_COUNT
            m_oldPageNo = m_pageNo
            With m_spread.ActiveSheet
                '' Title
                .Rows(m_row).CellType = tcell
                .Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                .Rows(m_row).Height = ROW_HEIGHT_제목
                .Cells(m_row, COL_제목).ColumnSpan = 3
                .Cells(m_row, COL_제목).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                font = New Font("굴림체", 18, FontStyle.Regular Or FontStyle.Underline)
                .Cells(m_row, COL_제목).Font = font
                .Cells(m_row, COL_제목).Text = MSG_제목

                m_row = m_row + 1
                '' 당기기수
                .Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                .Rows(m_row).CellType = tcell
                .Cells(m_row, COL_기간).ColumnSpan = 3
                .Cells(m_row, COL_기간).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Cells(m_row, COL_기간).Text = m_str당기기수 & ": " & m_str당기

                m_row = m_row + 1
                '' 전기기수
                .Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                .Rows(m_row).CellType = tcell
                .Cells(m_row, COL_기간).ColumnSpan = 3
                .Cells(m_row, COL_기간).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                ' Only period 2 or later has a prior period to show.
                If m_당기기수 >= 2 Then
                    .Cells(m_row, COL_기간).Text = m_str전기기수 & ": " & m_str전기
                Else
                    .Cells(m_row, COL_기간).Text = ""
                End If

                '' 회사명
                .Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                .Rows(m_row).CellType = tcell
                ' The company name sits in column 0 of the same row as the prior-period text,
                ' which spans columns 2 to 4.
                .Cells(m_row, COL_회사명).Text = "회사명: " & g_작업환경.회사정보.상호

                '' 단위(원)
                .Cells(m_row, COL_단위).Text = m_str단위
                .Cells(m_row, COL_단위).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right

                m_row = m_row + 1

                .Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                .Rows(m_row).CellType = tcell

                ' The subject heading spans both column-heading rows, while the amount columns get
                ' a period label row and then a "금  액" row.
                .Cells(m_row, COL_계정과목).RowSpan = 2
                .Cells(m_row, COL_계정과목).ColumnSpan = 3
                .Cells(m_row, COL_계정과목).Text = "과  목"
                .Cells(m_row, COL_계정과목).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Cells(m_row, COL_계정과목).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, True, False, True)

                .Cells(m_row, COL_당기금액).ColumnSpan = 2
                .Cells(m_row, COL_당기금액).Text = m_str당기기수2
                .Cells(m_row, COL_당기금액).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Cells(m_row, COL_당기금액).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, True, False, False)

                .Cells(m_row, COL_전기금액).ColumnSpan = 2
                .Cells(m_row, COL_전기금액).Text = m_str전기기수2
                .Cells(m_row, COL_전기금액).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Cells(m_row, COL_전기금액).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, True, True, False)

                m_row = m_row + 1

                .Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                .Rows(m_row).CellType = tcell
                .Rows(m_row).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, False, True, True)

                .Cells(m_row, COL_당기금액).ColumnSpan = 2
                .Cells(m_row, COL_당기금액).Text = "금  액"
                .Cells(m_row, COL_당기금액).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Cells(m_row, COL_당기금액).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, False, False, True)

                .Cells(m_row, COL_전기금액).ColumnSpan = 2
                .Cells(m_row, COL_전기금액).Text = "금  액"
                .Cells(m_row, COL_전기금액).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Cells(m_row, COL_전기금액).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, False, True, True)

                ' m_row now equals the page start plus ROW_DATA_START.
                m_row = m_row + 1

            End With
        Catch ex As Exception
            bRet = False
            disErrMsg(m_scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Called with the finished page number on each page change and once at the end; it returns
    ''' False only if an exception is caught.
    ''' </summary>
    Private Function drawFooter(ByVal pageNo As Integer) As Boolean
        Dim bRet As Boolean = True

        Try

            With m_spread.ActiveSheet
            End With
        Catch ex As Exception
            bRet = False
            disErrMsg(m_scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Two spaces per level above 2. The loop runs nLevel-2 times, so levels 1 and 2 get none (the
    ''' bound is negative), level 3 gets two spaces and level 4 gets four.
    ''' </summary>
    Private Function AddSpc(ByVal nLevel As Integer) As String
        Dim nCount, i As Integer
        Dim strSpc As String = ""

        nCount = nLevel - 3

        For i = 0 To nCount
            strSpc = strSpc & "  "
        Next

        Return strSpc
    End Function

    ''' <summary>
    ''' Reads m_LevelNo before drawData increments it. A level-2 counter of 3 gives "III.", a
    ''' level-3 counter of 3 gives "3.", and other levels get no number.
    ''' </summary>
    Private Function GetCharNumber(ByVal n분류레벨 As Integer) As String
        Dim strNumber As String = ""

        Select Case n분류레벨
            Case 1
            Case 2
                ' The list is zero-based with 13 entries, so this index is valid for level-2
                ' counters 1 to 13.
                strNumber = strNumberList1(m_LevelNo(n분류레벨 - 1) - 1) + "."
            Case 3
                strNumber = m_LevelNo(n분류레벨 - 1) & "."
        End Select

        Return strNumber
    End Function

    ''' <summary>
    ''' Writes one line at m_row from the public row fields, then advances m_row and the numbering.
    ''' The display level is 계정과목분류레벨 when positive (account lines), otherwise 분류레벨. It must be 1 to
    ''' 5, because it indexes m_LevelNo.
    ''' </summary>
    Private Function drawData(Optional ByVal b소계 As Boolean = False, Optional ByVal bEndOfData As Boolean = False) As Boolean
        Dim bRet As Boolean = True
        Dim n분류레벨 As Integer
        Dim strText As String = ""
        Dim bLineStyle As Boolean

        bLineStyle = True

        n분류레벨 = 분류레벨
        If 계정과목분류레벨 > 0 Then
            n분류레벨 = 계정과목분류레벨
        End If

        With m_spread.ActiveSheet
            ' Grows the sheet to the end of the page after the one holding m_row when needed. For
            ' example, m_row 52 gives Fix(53/53)=1 and 106 rows, and m_row 10 gives 53 rows.
            If .RowCount < (Fix((m_row + 1) / ROW_COUNT) + 1) * ROW_COUNT Then
                .RowCount = (Fix((m_row + 1) / ROW_COUNT) + 1) * ROW_COUNT
            End If
            .Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            .Rows(m_row).CellType = tcell
            .Cells(m_row, COL_계정과목).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left

            strText = AddSpc(n분류레벨) & GetCharNumber(n분류레벨) & 계정명

            ' Level-1 lines show the bare name, without indent or number.
            If n분류레벨 = 1 Then
                strText = 계정명
            End If

            .Cells(m_row, COL_계정과목).ColumnSpan = 3
            .Cells(m_row, COL_계정과목).Text = strText
            .Cells(m_row, COL_계정과목).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, False, False, bLineStyle)

            '' 당기금액
            .Cells(m_row, COL_당기금액).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            .Cells(m_row, COL_당기잔액).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right

            .Cells(m_row, COL_당기금액).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, False, False, bLineStyle)
            .Cells(m_row, COL_당기잔액).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, False, False, bLineStyle)

            strText = ""
            ' A zero balance leaves both amount cells blank. A negative one is shown as "(-)" plus
            ' its absolute value, so -1500 becomes "(-)" followed by 1500 formatted.
            If 당기잔액 <> 0 Then
                If 당기잔액 > 0 Then
                    strText = cls작업환경.format_internal(당기잔액)
                Else
                    strText = "(-)" & cls작업환경.format_internal(당기잔액 * -1)
                End If

                ' Category-level lines (level 2 without an account level) put their total in the
                ' inner right column 4; item lines use column 3.
                If (분류레벨 = 2) And (계정과목분류레벨 = 0) Then
                    .Cells(m_row, COL_당기잔액).Text = strText
                Else
                    .Cells(m_row, COL_당기금액).Text = strText
                End If
            Else
                .Cells(m_row, COL_당기금액).Text = ""
                .Cells(m_row, COL_당기잔액).Text = ""
            End If

            '' 전기금액
            .Cells(m_row, COL_전기금액).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            .Cells(m_row, COL_전기잔액).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right

            .Cells(m_row, COL_전기금액).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, False, False, bLineStyle)
            .Cells(m_row, COL_전기잔액).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, False, True, bLineStyle)

            strText = ""
            If 전기잔액 <> 0 Then
                If 전기잔액 > 0 Then
                    strText = cls작업환경.format_internal(전기잔액)
                Else
                    strText = "(-)" & cls작업환경.format_internal(전기잔액 * -1)
                End If

                If (분류레벨 = 2) And (계정과목분류레벨 = 0) Then
                    .Cells(m_row, COL_전기잔액).Text = strText
                Else
                    .Cells(m_row, COL_전기금액).Text = strText
                End If
            Else
                .Cells(m_row, COL_전기금액).Text = ""
                .Cells(m_row, COL_전기잔액).Text = ""
            End If

            m_row = m_row + 1

            이전차대변구분2 = 차대변구분2
            이전당기잔액 = 당기잔액
            이전전기잔액 = 전기잔액
            ' For example, drawing a level-2 line moves the level-2 counter from 1 to 2 and resets
            ' levels 3 to 5 to 1, so the accounts under the next category are numbered from "1."
            ' again.
            m_LevelNo(n분류레벨 - 1) = m_LevelNo(n분류레벨 - 1) + 1
            Dim j As Integer
            For j = n분류레벨 To UBound(m_LevelNo)
                m_LevelNo(j) = 1
            Next
        End With

        Return bRet
    End Function

    ''' <summary>
    ''' Returns False when the DB check fails or any drawing step fails. After hiding the progress
    ''' bar and releasing the command, it rethrows other exceptions as a new Exception that carries
    ''' the original text.
    ''' </summary>
    Public Function loadSpread손익계산서(ByVal scrid As String, ByRef spread손익계산서 As FarPoint.Win.Spread.FpSpread, ByRef sb As System.Windows.Forms.StatusBar) As Boolean
        Dim cmd As OdbcCommand = Nothing
        Dim dread As OdbcDataReader = Nothing
        Dim bRet As Boolean = True

        Dim adapter As New OdbcDataAdapter
        Dim dr As DataRow
        Dim dt As New DataTable
        Dim pb As ProgressBar = cls공통.newProgressBar(sb)

        m_scrid = scrid
        m_spread = spread손익계산서
        ' Must come before the date strings below, because initFirst computes the prior-period
        ' dates they use.
        Call initFirst()

        Dim i As Integer
        Dim j As Integer
        Dim nTotCount As Integer
        Dim sqlstr As String
        Dim nAmt As Double
        Dim nAmt당기합계 As Double
        Dim nAmt전기합계 As Double
        Dim n차변합계 As Double
        Dim n대변합계 As Double

        Dim str시작일자 As String = cls공통.getStrDate(시작일자, True)
        Dim str전기시작일자 As String
        Dim str종료일자 As String = cls공통.getStrDate(종료일자, True)
        Dim str전기종료일자 As String
        str전기시작일자 = cls공통.getStrDate(전기시작일자, True)
        str전기종료일자 = cls공통.getStrDate(전기종료일자, True)

        Try
            ' Stops before querying if the connection check for this screen fails; the message is
            ' shown and False is returned.
            If g_canDoQuery(scrid) = False Then
                disErrMsg(scrid, "오류: DB 서버에 연결하는데 실패하였습니다." & Chr(13) & Chr(10) & "다시 시도하여 주십시오.",
                          New Exception("DB 서버에 연결을 시도하였으나 실패하였습니다." & Chr(13) & Chr(10) & "네트웍에 문제가 발생되었거나 DB서버가 응답이 없을 수 있습니다." & Chr(13) & Chr(10) & "네트웍에 문제가 없는지 점검하신 후 다시 시도하여 주십시오."), 0)
                bRet = False
                Exit Try
            End If

            ' One row per category and account pair. A category with no account yields one row
            ' with null account fields, so 계정과목분류레벨 is 0 there and 분류레벨+1 on account rows.
            sqlstr = "SELECT 분류.분류레벨, 분류.계정대분류, 분류.계정대분류명, 분류.상위식별자, 분류.식별자"
            sqlstr = sqlstr & ", 계정.내부계정코드, 계정.계정코드, 계정.재무제표라벨 as 계정명, 계정.차대변구분"
            sqlstr = sqlstr & ", case when 계정.계정코드 <> '' then 분류.분류레벨+1 else 0 end as 계정과목분류레벨"
            sqlstr = sqlstr & ", 당기.차변합계 as 당기차변합계, 당기.대변합계 as 당기대변합계, 당기.잔액합계 as 당기잔액합계"
            sqlstr = sqlstr & ", 전기.차변합계 as 전기차변합계, 전기.대변합계 as 전기대변합계, 전기.잔액합계 as 전기잔액합계"
            sqlstr = sqlstr & " FROM " & cls계정대분류.TBLNAME_계정대분류 & " 분류"
            ' LEFT JOIN keeps categories that have no accounts; accounts whose 재무제표항목 is 'N' are
            ' left out.
            sqlstr = sqlstr & " LEFT JOIN " & cls계정과목.TBLNAME_계정과목 & " 계정 ON 분류.계정대분류=계정.계정대분류 and (계정.재무제표항목 <> 'N' or 계정.재무제표항목 is null)"

            ' Current-period debit, credit and balance sums per account, limited to 자료종류 up to '2'
            ' and rows not marked 폐기여부='N'… rather, only rows with 폐기여부='N'.
            sqlstr = sqlstr & " LEFT JOIN "
            sqlstr = sqlstr & " (SELECT 일계.계정코드"
            sqlstr = sqlstr & ", sum(일계.차변금액) as 차변합계"
            sqlstr = sqlstr & ", sum(일계.대변금액) as 대변합계"
            sqlstr = sqlstr & ", sum(일계.잔액) as 잔액합계"
            sqlstr = sqlstr & " FROM " & cls계정일계.TBLNAME_계정일계 & " 일계"
            sqlstr = sqlstr & " WHERE 일계.거래일자>=" & str시작일자
            sqlstr = sqlstr & " AND 일계.거래일자<=" & str종료일자
            sqlstr = sqlstr & " AND 일계.자료종류<='2'"
            sqlstr = sqlstr & " AND 일계.폐기여부='N'"
            sqlstr = sqlstr & " GROUP BY 일계.계정코드"
            sqlstr = sqlstr & ") 당기 ON 계정.계정코드=당기.계정코드"

            ' The same sums over the prior-period dates.
            sqlstr = sqlstr & " LEFT JOIN "
            sqlstr = sqlstr & " (SELECT 일계.계정코드"
            sqlstr = sqlstr & ", sum(일계.차변금액) as 차변합계"
            sqlstr = sqlstr & ", sum(일계.대변금액) as 대변합계"
            sqlstr = sqlstr & ", sum(일계.잔액) as 잔액합계"
            sqlstr = sqlstr & " FROM " & cls계정일계.TBLNAME_계정일계 & " 일계"
            sqlstr = sqlstr & " WHERE 일계.거래일자>=" & str전기시작일자
            sqlstr = sqlstr & " AND 일계.거래일자<=" & str전기종료일자
            sqlstr = sqlstr & " AND 일계.자료종류 <='2'"
            sqlstr = sqlstr & " AND 일계.폐기여부='N'"
            sqlstr = sqlstr & " GROUP BY 일계.계정코드"
            sqlstr = sqlstr & ") 전기 ON 계정.계정코드=전기.계정코드"
            ' Only these five 상위식별자 groups make up the statement.
            sqlstr = sqlstr & " WHERE (분류.상위식별자='매출' OR 분류.상위식별자='영업비용' OR 분류.상위식별자='판관비' OR 분류.상위식별자='영업외' OR 분류.상위식별자='법인세')"
            ' The loop depends on this order: rows of one category are contiguous and categories
            ' follow in code order, so both the lookahead and the name-change checks see complete
            ' groups.
            sqlstr = sqlstr & " ORDER BY 분류.계정대분류, 계정.내부계정코드"

            Call setodbcCmd(cmd, dread)

            cmd.CommandText = sqlstr
            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            nTotCount = dt.Rows.Count

            ' Initial size estimate. For example, 100 rows gives Fix(105/48)+1 = 3 pages, or 159
            ' sheet rows; drawData grows the sheet further if the output runs longer.
            m_pageCount = Fix((nTotCount + 5) / ROW_DATA_COUNT) + 1

            m_spread.ActiveSheet.RowCount = m_pageCount * ROW_COUNT
            m_row = 0
            pb.Visible = True
            Call initData()

            Dim 이전분류명 As String = ""
            Dim 이전식별자 As String = ""
            Dim b계정있는항목 As Boolean = False
            Dim b첫레벨소계처리중 As Boolean = False
            Dim bDataOutput As Boolean = False

            For i = 0 To nTotCount - 1

                ' The bar moves only on whole 5 percent steps; for example, 200 rows update it at
                ' i = 0, 10, 20 and so on.
                If (Fix(i / nTotCount * 100) Mod 5 = 0) Then
                    pb.Value = Fix(i / nTotCount * 100)
                End If

                dr = dt.Rows(i)

                ' 53 is the same value as ROW_COUNT, so this page number agrees with drawHeader's
                ' row arithmetic.
                m_pageNo = Fix(m_row / 53) + 1
                If m_pageNo <> m_oldPageNo Then
                    If m_oldPageNo <> -1 Then
                        bRet = drawFooter(m_oldPageNo)
                        If bRet = False Then
                            Exit Try
                        End If
                    End If
                    bRet = drawHeader()
                    If bRet = False Then
                        Exit Try
                    End If
                End If
                m_oldPageNo = m_pageNo

                Call initData()
                bDataOutput = True
                분류레벨 = CType(cls공통.checknull(dr("분류레벨"), "N"), Integer)
                계정분류코드 = cls공통.checknull(dr("계정대분류"), "S")
                계정분류명 = cls공통.checknull(dr("계정대분류명"), "S")
                상위식별자 = cls공통.checknull(dr("상위식별자"), "S")
                식별자 = cls공통.checknull(dr("식별자"), "S")
                계정과목분류레벨 = CType(cls공통.checknull(dr("계정과목분류레벨"), "N"), Integer)
                계정코드 = cls공통.checknull(dr("계정코드"), "S")
                계정명 = cls공통.checknull(dr("계정명"), "S")
                차대변구분2 = cls공통.checknull(dr("차대변구분"), "S")

                '식별자별 차대변구분
                Select Case 식별자
                    ' Under 매출액 only credit-side accounts are shown, and under 매출원가 only
                    ' debit-side ones. Hidden rows are also skipped by the total accumulation
                    ' below.
                    Case "매출액"
                        If 차대변구분2 = "차" Then
                            bDataOutput = False
                        End If
                    Case "매출원가"
                        If 차대변구분2 = "대" Then
                            bDataOutput = False
                        End If
                End Select

                차대변구분 = "차"
                ' Revenue-type groups take credit minus debit and the others debit minus credit.
                ' For example, a revenue account with debit 100 and credit 1000 gives 900.
                If (식별자 = "매출액") Or (식별자 = "영업외수익") Then
                    차대변구분 = "대"
                End If

                '' 레벨1인 경우 계정번호나 계정명 표시 안함.
                If (계정코드 = "") Or (이전분류명 <> 계정분류명) Then
                    b계정있는항목 = False
                End If

                '' 소계에 데이터 출력 (대분류)
                If bDataOutput And (분류레벨 > 1) And (계정분류코드 <> m_이전계정분류코드(분류레벨 - 1)) Then
                    nAmt당기합계 = 0
                    nAmt전기합계 = 0
                    For j = i To nTotCount - 1
                        dr = dt.Rows(j)

                        '' 레벨이 같거나 작고 계정분류코드가 다른경우 소계종료
                        If (분류레벨 >= CType(cls공통.checknull(dr("분류레벨"), "N"), Integer)) And (계정분류코드 <> cls공통.checknull(dr("계정대분류"), "S")) Then
                            Exit For
                        End If

                        n차변합계 = CType(cls공통.checknull(dr("당기차변합계"), "D"), Double)
                        n대변합계 = CType(cls공통.checknull(dr("당기대변합계"), "D"), Double)

                        ' Every row in the scan is signed by the starting row's direction.
                        If 차대변구분 = "차" Then
                            nAmt = n차변합계 - n대변합계
                        Else
                            nAmt = n대변합계 - n차변합계
                        End If

                        nAmt당기합계 += nAmt

                        n차변합계 = CType(cls공통.checknull(dr("전기차변합계"), "D"), Double)
                        n대변합계 = CType(cls공통.checknull(dr("전기대변합계"), "D"), Double)

                        If 차대변구분 = "차" Then
                            nAmt = n차변합계 - n대변합계
                        Else
                            nAmt = n대변합계 - n차변합계
                        End If

                        nAmt전기합계 += nAmt
                    Next

                    당기잔액 = nAmt당기합계
                    전기잔액 = nAmt전기합계
                    ' Restores dr to the current row, because the lookahead moved it.
                    dr = dt.Rows(i)
                End If

                '' 소계에 데이터 출력 (소분류)
                If bDataOutput And (분류레벨 > 1) And ((계정코드 = cls계정코드.상품매출) Or (계정코드 = cls계정코드.제품매출) Or (계정코드 = cls계정코드.상품매출원가)) Then
                    Dim nAmt매출 As Double
                    Dim nAmt전기매출 As Double

                    nAmt매출 = 0
                    nAmt전기매출 = 0

                    For j = i To nTotCount - 1
                        dr = dt.Rows(j)

                        Select Case 계정코드
                            Case cls계정코드.상품매출, cls계정코드.제품매출
                                ' For example, a sales account with credit 1000 followed by a
                                ' debit-side row with debit 50 sums to 950, and the scan stops at
                                ' the next credit-side account.
                                If (계정코드 <> cls공통.checknull(dr("계정코드"), "S")) And (cls공통.checknull(dr("차대변구분"), "S") = "대") Then
                                    Exit For
                                End If
                            Case cls계정코드.상품매출원가
                                If (계정코드 <> cls공통.checknull(dr("계정코드"), "S")) And (cls공통.checknull(dr("차대변구분"), "S") = "차") Then
                                    Exit For
                                End If
                        End Select

                        n차변합계 = CType(cls공통.checknull(dr("당기차변합계"), "D"), Double)
                        n대변합계 = CType(cls공통.checknull(dr("당기대변합계"), "D"), Double)

                        If 차대변구분 = "차" Then
                            nAmt = n차변합계 - n대변합계
                        Else
                            nAmt = n대변합계 - n차변합계
                        End If

                        nAmt매출 = nAmt매출 + nAmt

                        n차변합계 = CType(cls공통.checknull(dr("전기차변합계"), "D"), Double)
                        n대변합계 = CType(cls공통.checknull(dr("전기대변합계"), "D"), Double)

                        If 차대변구분 = "차" Then
                            nAmt = n차변합계 - n대변합계
                        Else
                            nAmt = n대변합계 - n차변합계
                        End If

                        nAmt전기매출 = nAmt전기매출 + nAmt
                    Next

                    당기잔액 = nAmt매출
                    전기잔액 = nAmt전기매출

                    dr = dt.Rows(i)
                End If

                If bDataOutput Then
                    ' On the first account row of a category, the category name is drawn first as
                    ' its own level line, carrying the lookahead subtotal, before the account line
                    ' itself.
                    If (계정코드 <> "") And (이전분류명 <> 계정분류명) Then
                        '' 대분류명 출력
                        계정과목분류레벨 = 0
                        계정명 = cls공통.checknull(dr("계정대분류명"), "S")
                        bRet = drawData()
                        If bRet = False Then
                            Exit Try
                        End If
                        ' Any extra line drawn within one iteration can cross a page boundary, so
                        ' the page is checked again here.
                        m_pageNo = Fix(m_row / 53) + 1
                        If m_pageNo <> m_oldPageNo Then
                            If m_oldPageNo <> -1 Then
                                bRet = drawFooter(m_oldPageNo)
                                If bRet = False Then
                                    Exit Try
                                End If
                            End If
                            bRet = drawHeader()
                            If bRet = False Then
                                Exit Try
                            End If
                        End If

                        '' 계정번호나 계정명 표시
                        계정과목분류레벨 = CType(cls공통.checknull(dr("계정과목분류레벨"), "N"), Integer)
                        계정명 = cls공통.checknull(dr("계정명"), "S")
                    End If

                    '' 총계
                    If (계정코드 <> "") Then
                        ' Account balances come from this row alone, with the sign taken from
                        ' 차대변구분.
                        b계정있는항목 = True
                        당기차변합계 = CType(cls공통.checknull(dr("당기차변합계"), "D"), Double)
                        당기대변합계 = CType(cls공통.checknull(dr("당기대변합계"), "D"), Double)
                        If 차대변구분 = "차" Then
                            당기잔액 = 당기차변합계 - 당기대변합계
                        Else
                            당기잔액 = 당기대변합계 - 당기차변합계
                        End If

                        전기차변합계 = CType(cls공통.checknull(dr("전기차변합계"), "D"), Double)
                        전기대변합계 = CType(cls공통.checknull(dr("전기대변합계"), "D"), Double)
                        If 차대변구분 = "차" Then
                            전기잔액 = 전기차변합계 - 전기대변합계
                        Else
                            전기잔액 = 전기대변합계 - 전기차변합계
                        End If

                        '
                        '식별자별 합계
                        '
                        Select Case 식별자
                            ' The signed balances make expenses positive here. That is why the
                            ' derived lines below subtract the cost and expense totals.
                            Case "매출액"
                                당기매출액 = 당기매출액 + 당기잔액
                                전기매출액 = 전기매출액 + 전기잔액
                            Case "매출원가"
                                당기매출원가 = 당기매출원가 + 당기잔액
                                전기매출원가 = 전기매출원가 + 전기잔액
                            Case "판관비"
                                당기판관비 = 당기판관비 + 당기잔액
                                전기판관비 = 전기판관비 + 전기잔액
                            Case "영업외수익"
                                당기영업외수익 = 당기영업외수익 + 당기잔액
                                전기영업외수익 = 전기영업외수익 + 전기잔액
                            Case "영업외비용"
                                당기영업외비용 = 당기영업외비용 + 당기잔액
                                전기영업외비용 = 전기영업외비용 + 전기잔액
                            Case "법인세비용"
                                당기법인세비용 = 당기법인세비용 + 당기잔액
                                전기법인세비용 = 전기법인세비용 + 전기잔액
                        End Select

                        ' Totals were already updated above, so hiding a zero row changes nothing
                        ' in them.
                        If Not b잔액0포함 And (당기잔액 = 0) And (전기잔액 = 0) Then
                            bDataOutput = False
                        End If

                    Else '' 계정이 없는경우
                        ' Rows without an account are never drawn themselves. A level-1 row whose
                        ' name differs from the previous one instead yields one derived level-2
                        ' line, labelled after the identifier of the row processed just before it.
                        If bDataOutput Then
                            If (분류레벨 = 1) Then
                                If (계정분류명 <> 이전분류명) Then
                                    Select Case 이전식별자
                                        ' For example, 매출액 1000 and 매출원가 600 give a 매출총이익 of 400.
                                        Case "매출원가"
                                            '이전 매출액
                                            '이전 매출원가

                                            '매출총이익 = 매출액 - 매출원가
                                            당기매출총이익 = 당기매출액 - 당기매출원가
                                            전기매출총이익 = 전기매출액 - 전기매출원가

                                            계정명 = "매출총이익"

                                            당기잔액 = 당기매출총이익
                                            전기잔액 = 전기매출총이익

                                        ' For example, a 매출총이익 of 400 and 판관비 of 150 give an 영업이익
                                        ' of 250.
                                        Case "판관비"
                                            '이전 매출총이익
                                            '이전 판관비

                                            '영업이익 = 매출총이익 - 판관비
                                            당기영업이익 = 당기매출총이익 - 당기판관비
                                            전기영업이익 = 전기매출총이익 - 전기판관비

                                            계정명 = "영 업 이 익"

                                            당기잔액 = 당기영업이익
                                            전기잔액 = 전기영업이익

                                        ' For example, 영업이익 250 plus 영업외수익 30 minus 영업외비용 20 gives
                                        ' 260.
                                        Case "영업외비용"
                                            '이전 영업이익
                                            '이전 영업외수익
                                            '이전 영업외비용

                                            '법인세비용차감전순손익 = 영업이익 + 영업외수익 - 영업외비용
                                            당기법인세비용차감전순손익 = 당기영업이익 + 당기영업외수익 - 당기영업외비용
                                            전기법인세비용차감전순손익 = 전기영업이익 + 전기영업외수익 - 전기영업외비용

                                            계정명 = "법인세비용차감전순손익"

                                            당기잔액 = 당기법인세비용차감전순손익
                                            전기잔액 = 전기법인세비용차감전순손익

                                        ' For example, 260 before tax and 법인세비용 60 give 200.
                                        Case "법인세비용"
                                            '이전 법인세비용차감전순손익
                                            '이전 법인세비용

                                            '당기순손익 = 법인세비용차감전순손익 - 법인세비용
                                            당기순손익 = 당기법인세비용차감전순손익 - 당기법인세비용
                                            전기순손익 = 전기법인세비용차감전순손익 - 전기법인세비용

                                            계정명 = "당기순손익"

                                            당기잔액 = 당기순손익
                                            전기잔액 = 전기순손익
                                    End Select

                                    분류레벨 = 2
                                    계정과목분류레벨 = 0
                                    계정코드 = ""

                                    ' Drawn as a level-2 category line, so the amount goes in the
                                    ' inner column and the line takes the next Roman numeral.
                                    bRet = drawData(True)
                                    If bRet = False Then
                                        Exit Try
                                    End If
                                    ' The extra line may have crossed into a new page, so the
                                    ' header check is repeated.
                                    m_pageNo = Fix(m_row / 53) + 1
                                    If m_pageNo <> m_oldPageNo Then
                                        If m_oldPageNo <> -1 Then
                                            bRet = drawFooter(m_oldPageNo)
                                            If bRet = False Then
                                                Exit Try
                                            End If
                                        End If
                                        bRet = drawHeader()
                                        If bRet = False Then
                                            Exit Try
                                        End If
                                    End If

                                End If
                            End If
                            bDataOutput = False
                        End If
                    End If
                End If

                If bDataOutput Then
                    bRet = drawData()
                    If bRet = False Then
                        Exit Try
                    End If
                End If

                이전분류명 = 계정분류명
                이전식별자 = 식별자
                ' Records this category code for its level, so the next rows of the same category
                ' do not rerun the lookahead; 분류레벨 must be at least 1.
                m_이전계정분류코드(분류레벨 - 1) = 계정분류코드

                m_oldPageNo = m_pageNo
            Next

            당기순손익 = 당기법인세비용차감전순손익 - 당기법인세비용
            전기순손익 = 전기법인세비용차감전순손익 - 전기법인세비용

            분류레벨 = 2
            계정과목분류레벨 = 0
            계정코드 = ""
            계정명 = "당기순손익"
            당기잔액 = 당기순손익
            전기잔액 = 전기순손익

            ' Net income is recomputed from the totals after the loop and drawn as a level-2 line
            ' on whichever page m_row now falls on.
            m_pageNo = Fix(m_row / 53) + 1
            If m_pageNo <> m_oldPageNo Then
                If m_oldPageNo <> -1 Then bRet = drawFooter(m_oldPageNo)
                If bRet Then bRet = drawHeader()
                If bRet = False Then Exit Try
            End If
            ' The net income line.
            bRet = drawData(True)
            If bRet = False Then
                Exit Try
            End If

            m_pageNo = Fix(m_row / 53) + 1
            If m_pageNo <> m_oldPageNo Then
                If m_oldPageNo <> -1 Then
                    bRet = drawFooter(m_oldPageNo)
                    If bRet = False Then
                        Exit Try
                    End If
                End If
                bRet = drawHeader()
                If bRet = False Then
                    Exit Try
                End If
            End If

            계정명 = "주 당 손 익"
            당기잔액 = 당기주당손익
            전기잔액 = 전기주당손익

            ' The per-share line, taking its amounts from 당기주당손익 and 전기주당손익.
            bRet = drawData(True)
            If bRet = False Then
                Exit Try
            End If

            '마지막 페이지의 FOOTER 출력한다.
            If m_oldPageNo <> -1 Then
                ' Closes the last page.
                bRet = drawFooter(m_pageNo)
                If bRet = False Then
                    Exit Try
                End If
            End If

        Catch ex As Exception
            pb.Visible = False
            bRet = False
            Call resetodbcCmd(cmd, dread)

            ' Callers get a plain Exception whose message holds the original exception's full
            ' text, not the original exception type.
            Throw New Exception(ex.ToString())
        End Try

        ' Reached on success and after every Exit Try, so the progress bar is hidden and the
        ' command released on both paths.
        pb.Visible = False
        Call resetodbcCmd(cmd, dread)

        Return bRet
    End Function
End Class
