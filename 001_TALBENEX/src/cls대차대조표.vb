''' <summary>
''' Builds a paged two-period statement titled by MSG_제목 inside a FarPoint FpSpread, using one ODBC
''' query. The query returns classification rows, their account rows, and each account's summed 일계
''' amounts for two ranges: the current year up to 기준일자, and the same span one year earlier.
''' loadSpread대차대조표 is the entry point. It calls initFirst to reset state, runs the query, then
''' walks the rows in order. For each row it loads the public fields and calls drawData, which
''' writes one sheet row at m_row and advances it. A page is ROW_COUNT rows, and drawHeader writes a
''' heading block whenever m_row enters a new page. The public fields are shared state between the
''' loop and drawData, and the 이전 fields let drawData rewrite the row it wrote before.
''' </summary>
Public Class cls대차대조표
    Public className = MSG_제목
    ''' <summary>
    ''' Must be set before loadSpread대차대조표 is called. It drives the period number, the heading date
    ''' strings and both query date ranges.
    ''' </summary>
    Public 기준일자 As Date
    Public 분류레벨 As Integer
    Public 계정분류코드 As String
    Public 계정분류명 As String
    Public 상위식별자 As String
    Public 계정과목분류레벨 As Integer
    Public 계정코드 As String
    Public 계정명 As String
    Public 차대변구분 As String
    Public 차대변구분2 As String
    ''' <summary>
    ''' Holds 차대변구분2 and both balances of the row drawData wrote last, so the next call can rewrite
    ''' that row's amount cells.
    ''' </summary>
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
    ''' Computed by initFirst from 기준일자 and the 개업년월일 and 결산월일 settings. It falls back to 2 when no
    ''' 개업년월일 string is set.
    ''' </summary>
    Public m_당기기수 As Integer
    ''' <summary>
    ''' These totals collect only account rows, where 계정코드 is not empty, and are grouped by 상위식별자.
    ''' initFirst resets them. The loop draws them as closing rows.
    ''' </summary>
    Public 당기자산총계 As Double
    Public 당기부채총계 As Double
    Public 당기자본총계 As Double
    Public 당기부채와자본총계 As Double
    Public 전기자산총계 As Double
    Public 전기부채총계 As Double
    Public 전기자본총계 As Double
    Public 전기부채와자본총계 As Double
    ''' <summary>
    ''' When False, account rows whose current and prior balances are both zero are not drawn. They
    ''' are still added to the section totals, because the totals are added before this test.
    ''' </summary>
    Public b잔액0포함 As Boolean = False
    Public Const MSG_제목 As String = "대차대조표"
    Public COLOR_LINE As Color = Color.Black
    ''' <summary>
    ''' Row offsets within one page. drawHeader fills offsets 0 through 4, so data starts at
    ''' ROW_DATA_START, which is 5.
    ''' </summary>
    Public Const ROW_제목 As Integer = 0
    Public Const ROW_HEIGHT_제목 As Integer = 33
    Public Const ROW_당기 As Integer = 1
    Public Const ROW_전기 As Integer = 2
    ''' <summary>
    ''' Same offset as ROW_전기: the prior-period text in column 1 and the 회사명 and 단위 texts in columns
    ''' 0 and 4 all share header row 2.
    ''' </summary>
    Public Const ROW_회사명 As Integer = 2
    Public Const ROW_기번 As Integer = 3
    Public Const ROW_FOOTER As Integer = 52
    Public Const ROW_DATA_START As Integer = 5
    ''' <summary>
    ''' Used only to estimate the starting page count in loadSpread대차대조표. Actual page breaks follow
    ''' ROW_COUNT.
    ''' </summary>
    Public Const ROW_DATA_COUNT As Integer = 48
    Public Const ROW_COUNT As Integer = 53
    ''' <summary>
    ''' Column layout: column 0 holds the account label, columns 1 and 2 hold the current-period
    ''' amounts, and columns 3 and 4 hold the prior-period amounts.
    ''' </summary>
    Public Const COL_제목 As Integer = 1
    Public Const COL_기간 As Integer = 1
    Public Const COL_회사명 As Integer = 0
    Public Const COL_계정과목 As Integer = 0
    Public Const COL_당기금액 As Integer = 1
    Public Const COL_당기잔액 As Integer = 2
    Public Const COL_전기금액 As Integer = 3
    Public Const COL_전기잔액 As Integer = 4
    Public Const COL_단위 As Integer = 4
    Public Const COL_COUNT As Integer = 5
    Dim m_str당기기수 As String
    Dim m_str전기기수 As String
    Dim m_str당기기수2 As String
    Dim m_str전기기수2 As String
    Dim m_str당기 As String
    Dim m_str전기 As String
    Dim m_str단위 As String
    ''' <summary>
    ''' Absolute sheet row of the next write. Page n begins at row (n - 1) * ROW_COUNT, so page 2
    ''' begins at row 53.
    ''' </summary>
    Dim m_row As Integer
    Dim m_pageNo As Integer
    ''' <summary>
    ''' -1 means no header has been drawn yet, so the first page check always draws one.
    ''' </summary>
    Dim m_oldPageNo As Integer
    Dim m_pageCount As Integer
    Dim m_spread As FarPoint.Win.Spread.FpSpread
    Dim m_scrid As String
    ''' <summary>
    ''' One border factory and one text and one number cell type are shared by every cell the class
    ''' formats.
    ''' </summary>
    Dim lbd As FarPoint.Win.LineBorderFactory = New FarPoint.Win.LineBorderFactory
    Dim tcell As New FarPoint.Win.Spread.CellType.TextCellType
    Dim ncell As New FarPoint.Win.Spread.CellType.NumberCellType
    Dim m_font As Font
    Dim m_nLineThick As Integer = 1
    ''' <summary>
    ''' Running item counters per level, at index level - 1, used for the I./(1)/1. prefixes. Five
    ''' slots allow levels 1 through 5.
    ''' </summary>
    Dim m_LevelNo() As Integer = {0, 0, 0, 0, 0}
    ''' <summary>
    ''' Last 계정대분류 code seen at each level. A change at a level marks the start of a new group and
    ''' triggers the subtotal look-ahead.
    ''' </summary>
    Dim m_이전계정분류코드() As String = {"", "", "", "", ""}
    ''' <summary>
    ''' Resets all per-run state. It clears the sheet rows and sets m_oldPageNo to -1, so it must
    ''' run before any drawing.
    ''' </summary>
    Private Sub initFirst()
        cls공통.setNumCellValue(ncell, 0)
        m_row = ROW_제목
        m_pageNo = 0
        m_oldPageNo = -1
        m_pageCount = 0
        m_spread.ActiveSheet.RowCount = 0
        m_당기기수 = 2
        If g_작업환경.str개업년월일 <> "" Then
            ' Counts periods from the opening year. For example, 기준일자 in 2023 with 개업년월일 in 2020
            ' gives 2023 - 2020 + 1 = 4.
            m_당기기수 = 기준일자.Year - g_작업환경.개업년월일.Year + 1
            ' When 결산월일 is not December 31 and the count is 1, an opening month earlier than the
            ' closing month raises the count to 2. For example, an opening in March with a June
            ' closing in the same year gives 2.
            If g_작업환경.결산월일.Month <> 12 Or g_작업환경.결산월일.Day <> 31 Then
                If m_당기기수 = 1 And g_작업환경.개업년월일.Month < g_작업환경.결산월일.Month Then
                    m_당기기수 += 1
                End If
            End If
        End If

        m_str단위 = "(단위:원)"
        m_str당기기수 = "제" & m_당기기수 & "기"
        m_str전기기수 = ""
        ' The prior-period labels are filled only from period 2 on. For period 1 they stay empty,
        ' and drawHeader also leaves the prior-period line blank.
        If (m_당기기수 >= 2) Then
            m_str전기기수 = "제" & (m_당기기수 - 1) & "기"
        End If
        m_str당기기수2 = "제 " & m_당기기수 & " (당) 기"
        m_str전기기수2 = ""
        If (m_당기기수 >= 2) Then
            m_str전기기수2 = "제 " & (m_당기기수 - 1) & " (전) 기"
        End If
        ' For 기준일자 2024-03-05 this gives "2024년 03월 05일 현재". The prior string uses 2023 with the
        ' same month and day.
        m_str당기 = Format(기준일자.Year, "0000") & "년 " _
            & Format(기준일자.Month, "00") & "월 " _
            & Format(기준일자.Day, "00") & "일 현재"
        m_str전기 = Format(기준일자.Year - 1, "0000") & "년 " _
            & Format(기준일자.Month, "00") & "월 " _
            & Format(기준일자.Day, "00") & "일 현재"
        Dim i As Integer
        ' Counters start at 1, so the first item at every level is numbered I., (1) or 1.
        For i = 0 To UBound(m_LevelNo)
            m_LevelNo(i) = 1
        Next i
        For i = 0 To UBound(m_이전계정분류코드)
            m_이전계정분류코드(i) = ""
        Next i
        이전차대변구분2 = ""
        이전당기잔액 = 0
        이전전기잔액 = 0
        당기자산총계 = 0
        당기부채총계 = 0
        당기자본총계 = 0
        당기부채와자본총계 = 0
        전기자산총계 = 0
        전기부채총계 = 0
        전기자본총계 = 0
        전기부채와자본총계 = 0
    End Sub
    ''' <summary>
    ''' Clears the per-row fields before each row is loaded. It leaves 계정분류코드, the 이전 fields and the
    ''' totals untouched, because they must survive across rows.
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
    ''' Writes the five heading rows at the start of page m_pageNo and leaves m_row at page start +
    ''' 5. For page 2 that means rows 53 through 57, with data resuming at row 58. The caller must
    ''' set m_pageNo first.
    ''' </summary>
    Private Function drawHeader() As Boolean
        Dim ret As Boolean = True
        Try
            ' Discards the current m_row and restarts at the page's first row, so the caller calls
            ' this only when the page number changes.
            m_row = (m_pageNo - 1) * ROW_COUNT
            ' Recording the page here keeps the caller's next page check from drawing the header
            ' again.
            m_oldPageNo = m_pageNo
            With m_spread.ActiveSheet
                .Rows(m_row).CellType = tcell
                .Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                .Rows(m_row).Height = ROW_HEIGHT_제목
                .Cells(m_row, COL_제목).ColumnSpan = 2
                .Cells(m_row, COL_제목).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                m_font = New Font("굴림체", 18, FontStyle.Underline)
                .Cells(m_row, COL_제목).Font = m_font
                .Cells(m_row, COL_제목).Text = MSG_제목

                m_row += 1
                .Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                .Rows(m_row).CellType = tcell
                .Cells(m_row, COL_기간).ColumnSpan = 2
                .Cells(m_row, COL_기간).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Cells(m_row, COL_기간).Text = m_str당기기수 & ": " & m_str당기

                m_row += 1
                .Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                .Rows(m_row).CellType = tcell
                .Cells(m_row, COL_기간).ColumnSpan = 2
                .Cells(m_row, COL_기간).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                If m_당기기수 >= 2 Then
                    .Cells(m_row, COL_기간).Text = m_str전기기수 & ": " & m_str전기
                Else
                    .Cells(m_row, COL_기간).Text = ""
                End If

                ' Still the same row as the prior-period line. Columns 0 and 4 get the company
                ' name and the unit text beside it.
                .Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                .Rows(m_row).CellType = tcell
                .Cells(m_row, COL_회사명).Text = "회사명: " & g_작업환경.회사정보.상호
                .Cells(m_row, COL_단위).Text = m_str단위
                .Cells(m_row, COL_단위).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right

                m_row += 1
                .Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                .Rows(m_row).CellType = tcell
                ' The 과 목 label spans both heading rows, while the two 금액 headings sit below the
                ' period labels on the second row.
                .Cells(m_row, COL_계정과목).RowSpan = 2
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

                m_row += 1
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

                m_row += 1
            End With
        Catch ex As Exception
            ret = False
            disErrMsg(m_scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Return ret
    End Function
    ''' <summary>
    ''' Returns True unless its block throws. The loop calls it whenever m_row leaves a page, and
    ''' once more after the last row.
    ''' </summary>
    Private Function drawFooter(ByVal pageNo As Integer) As Boolean
        Dim ret As Boolean = True
        Try
            With m_spread.ActiveSheet
            End With
        Catch ex As Exception
            ret = False
            disErrMsg(m_scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Indents two spaces per level beyond 2. Levels 1 and 2 get nothing, level 3 gets two spaces
    ''' and level 4 gets four, because the loop runs from 0 to nLevel - 3.
    ''' </summary>
    Private Function AddSpc(ByVal nLevel As Integer) As String
        Dim ret As String = ""
        Dim i As Integer
        For i = 0 To nLevel - 3
            ret = ret & "  "
        Next i
        Return ret
    End Function
    Dim strNumberList1() = {"I", "II", "III", "IV", "V", "VI", "VII", "VIII", "IX", "X", "XI", "XII", "XIII"}
    ''' <summary>
    ''' Builds the item prefix from the counter of the given level. Level 1 gets no prefix. Level 2
    ''' gets a Roman numeral, so m_LevelNo(1) = 3 gives "III.". Level 3 gets "(n)" under 자산 and "n."
    ''' elsewhere, and level 4 gets "n.".
    ''' </summary>
    Private Function GetCharNumber(ByVal n분류레벨 As Integer) As String
        Dim ret As String = ""
        Select Case n분류레벨
            Case 1
            Case 2
                ret = strNumberList1(m_LevelNo(n분류레벨 - 1) - 1) + "."
            Case 3
                If 상위식별자 = "자산" Then
                    ret = "(" & m_LevelNo(n분류레벨 - 1) & ")"
                Else
                    ret = m_LevelNo(n분류레벨 - 1) & "."
                End If
            Case 4
                ret = m_LevelNo(n분류레벨 - 1) & "."
        End Select
        Return ret
    End Function
    ''' <summary>
    ''' Writes the current field values as one sheet row at m_row and then advances m_row. b총계 marks
    ''' a total row: it changes the border flags and adds an underline row. bEndOfData is not read
    ''' here.
    ''' </summary>
    Private Function drawData(Optional ByVal b총계 As Boolean = False, Optional ByVal bEndOfData As Boolean = False) As Boolean
        Dim ret As Boolean = True
        Dim n분류레벨 As Integer
        Dim str출력 As String = ""
        Dim bRight As Boolean = True
        ' The query sets 계정과목분류레벨 to 분류레벨 + 1 for account rows, so accounts indent and number one
        ' level below their classification.
        n분류레벨 = 분류레벨
        If 계정과목분류레벨 > 0 Then
            n분류레벨 = 계정과목분류레벨
        End If
        With m_spread.ActiveSheet
            ' Grows the sheet to the end of the page after the one holding m_row + 2, so the
            ' underline row at m_row + 1 always exists. For example, m_row = 51 gives (Fix(53 /
            ' 53) + 1) * 53 = 106 rows.
            If .RowCount < (Fix((m_row + 2) / ROW_COUNT) + 1) * ROW_COUNT Then
                .RowCount = (Fix((m_row + 2) / ROW_COUNT) + 1) * ROW_COUNT
            End If
            .Rows(m_row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            .Rows(m_row).CellType = tcell
            If b총계 = True Then
                bRight = False
            End If
            .Cells(m_row, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            ' A row under 자산 whose own side is 대 is drawn as a deduction. It gets a fixed
            ' two-space indent with no number, and its amounts net against the row above.
            If 상위식별자 = "자산" And 차대변구분2 = "대" Then
                str출력 = AddSpc(n분류레벨) & "  " & 계정명
            Else
                str출력 = AddSpc(n분류레벨) & GetCharNumber(n분류레벨) & 계정명
            End If
            ' Level-1 rows show the bare name, with no indent or prefix.
            If n분류레벨 = 1 Then
                str출력 = 계정명
            End If
            .Cells(m_row, 0).Text = str출력
            .Cells(m_row, 0).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, False, False, bRight)
            .Cells(m_row, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            .Cells(m_row, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            .Cells(m_row, 1).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, False, False, bRight)
            .Cells(m_row, 2).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, False, False, bRight)
            str출력 = ""
            ' For a deduction row the net goes in column 2, and the row above is rewritten. For
            ' example, a previous balance of 1,000,000 and this balance of -200,000 leave the
            ' previous row with 1,000,000 in column 1, and this row with "(-)" and 200,000 in
            ' column 1 and 800,000 in column 2.
            If 당기잔액 <> 0 Then
                If 상위식별자 = "자산" And 차대변구분2 = "대" Then
                    If 이전차대변구분2 = "차" Then
                        str출력 = cls작업환경.format_internal(이전당기잔액)
                        .Cells(m_row - 1, 1).Text = str출력
                        .Cells(m_row - 1, 2).Text = ""
                        str출력 = "(-)" & cls작업환경.format_internal(당기잔액 * -1)
                        .Cells(m_row, 1).Text = str출력
                        str출력 = cls작업환경.format_internal(이전당기잔액 + 당기잔액)
                        .Cells(m_row, 2).Text = str출력
                    Else
                        .Cells(m_row - 1, 2).Text = ""
                        str출력 = "(-)" & cls작업환경.format_internal(당기잔액 * -1)
                        .Cells(m_row, 1).Text = str출력
                        str출력 = cls작업환경.format_internal(이전당기잔액 + 당기잔액)
                        .Cells(m_row, 2).Text = str출력
                    End If
                Else
                    ' Ordinary rows show a positive balance as is and a negative one as "(-)" plus
                    ' its magnitude, always in column 2.
                    If 당기잔액 > 0 Then
                        str출력 = cls작업환경.format_internal(당기잔액)
                    Else
                        str출력 = "(-)" & cls작업환경.format_internal(당기잔액 * -1)
                    End If
                    .Cells(m_row, 2).Text = str출력
                    ' A total row writes an "=" line into the row below it, and m_row later skips
                    ' over that row.
                    If b총계 Then
                        .Cells(m_row + 1, 2).Text = "=============="
                        .Cells(m_row + 1, 0).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, False, False, True)
                        .Cells(m_row + 1, 1).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, False, False, True)
                        .Cells(m_row + 1, 2).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, False, False, True)
                    End If
                End If
            Else
                ' A zero balance leaves both current-period cells blank.
                .Cells(m_row, 1).Text = ""
                .Cells(m_row, 2).Text = ""
            End If
            .Cells(m_row, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            .Cells(m_row, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            .Cells(m_row, 3).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, False, False, bRight)
            .Cells(m_row, 4).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, False, True, bRight)
            str출력 = ""
            ' Mirrors the current-period logic for the prior-period columns 3 and 4, using 이전전기잔액.
            If 전기잔액 <> 0 Then
                If 상위식별자 = "자산" And 차대변구분2 = "대" Then
                    If 이전차대변구분2 = "차" Then
                        str출력 = cls작업환경.format_internal(이전전기잔액)
                        .Cells(m_row - 1, 3).Text = str출력
                        .Cells(m_row - 1, 4).Text = ""
                        str출력 = "(-)" & cls작업환경.format_internal(전기잔액 * -1)
                        .Cells(m_row, 3).Text = str출력
                        str출력 = cls작업환경.format_internal(이전전기잔액 + 전기잔액)
                        .Cells(m_row, 4).Text = str출력
                    Else
                        .Cells(m_row - 1, 4).Text = ""
                        str출력 = "(-)" & cls작업환경.format_internal(전기잔액 * -1)
                        .Cells(m_row, 3).Text = str출력
                        str출력 = cls작업환경.format_internal(이전전기잔액 + 전기잔액)
                        .Cells(m_row, 4).Text = str출력
                    End If
                Else

                    If 전기잔액 > 0 Then
                        str출력 = cls작업환경.format_internal(전기잔액)
                    Else
                        str출력 = "(-)" & cls작업환경.format_internal(전기잔액 * -1)
                    End If
                    .Cells(m_row, 4).Text = str출력
                    If b총계 Then
                        .Cells(m_row + 1, 4).Text = "=============="
                        .Cells(m_row + 1, 3).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, False, False, True)
                        .Cells(m_row + 1, 4).Border = lbd.CreateLineBorder(COLOR_LINE, m_nLineThick, True, False, True, True)
                    End If
                End If
            Else
                .Cells(m_row, 3).Text = ""
                .Cells(m_row, 4).Text = ""
            End If

            ' A total row takes two sheet rows: the amount row and the underline row.
            m_row += 1
            If b총계 Then
                m_row += 1
            End If
            이전차대변구분2 = 차대변구분2
            이전당기잔액 = 당기잔액
            이전전기잔액 = 전기잔액
            ' The 이전 fields now describe this row, so the next deduction row can rewrite it.
            Dim i As Integer
            ' Deduction rows do not use up a number, so the next ordinary item keeps the sequence.
            If Not (상위식별자 = "자산" And 차대변구분2 = "대") Then
                m_LevelNo(n분류레벨 - 1) += 1
            End If
            ' Resets every deeper level's counter. After a level-2 row, m_LevelNo(1) advances and
            ' levels 3 through 5 restart at 1.
            For i = n분류레벨 To UBound(m_LevelNo)
                m_LevelNo(i) = 1
            Next i
        End With
        Return ret
    End Function
    ''' <summary>
    ''' Fills the given spread and returns True on success. It returns False after a failed
    ''' connection check or a failed header draw. Other exceptions are rethrown as a new Exception
    ''' carrying the original ex.ToString text. sb only hosts the progress bar.
    ''' </summary>
    Public Function loadSpread대차대조표(ByVal scrid As String, _
                                    ByRef spread대차대조표 As FarPoint.Win.Spread.FpSpread, _
                                    ByRef sb As System.Windows.Forms.StatusBar) As Boolean
        Dim ret As Boolean = True
        Dim adapt As System.Data.Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        adapt = New System.Data.Odbc.OdbcDataAdapter()
        Dim rs As DataRow
        Dim ds As New DataTable
        Dim progressbar As System.Windows.Forms.ProgressBar = cls공통.newProgressBar(sb)
        Dim i As Integer
        Dim sqlQuery As String
        Dim 당기시작일자 As String
        Dim 당기마감일자 As String
        Dim 전기시작일자 As String
        Dim 전기마감일자 As String
        Dim 당기월, 전기월, days As Integer
        당기시작일자 = DatabaseManager.DATE_QT _
            & Format(기준일자.Year, "0000") & "-" _
            & "01" & "-" _
            & "01" & DatabaseManager.DATE_QT
        당기마감일자 = cls공통.getStrDate(기준일자, True)
        전기시작일자 = DatabaseManager.DATE_QT _
            & Format(기준일자.Year - 1, "0000") & "-" _
            & "01" & "-" _
            & "01" & DatabaseManager.DATE_QT
        전기월 = 기준일자.Year - 1
        당기월 = 기준일자.Month
        ' The prior range ends on the same month and day one year earlier, clamped to that month's
        ' length. 전기월 holds the prior year. For example, 기준일자 2024-02-29 gives an end date of
        ' 2023-02-28.
        days = Date.DaysInMonth(전기월, 당기월)
        If 기준일자.Day < days Then days = 기준일자.Day
        전기마감일자 = DatabaseManager.DATE_QT _
            & Format(전기월, "0000") & "-" _
            & Format(당기월, "00") & "-" _
            & Format(days, "00") & DatabaseManager.DATE_QT
        ' initFirst runs before the connection check, so the sheet is emptied even when loading
        ' then stops.
        m_scrid = scrid
        m_spread = spread대차대조표
        Call initFirst()
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                disErrMsg(scrid, "오류: DB 서버에 연결하는데 실패하였습니다." & vbCrLf & "다시 시도하여 주십시오.", _
                    New Exception("DB 서버에 연결을 시도하였으나 실패하였습니다." & vbCrLf & _
                    "네트웍에 문제가 발생되었거나 DB서버가 응답이 없을 수 있습니다." & vbCrLf & _
                    "네트웍에 문제가 없는지 점검하신 후 다시 시도하여 주십시오."), 0)
                ret = False
                GoTo gotoExit
            End If
            ' Returns every classification under the three 상위식별자 values, left-joined to its
            ' accounts, excluding accounts whose 재무제표항목 is 'N'. Classifications without accounts
            ' still appear, with empty account columns. The ordering by classification code and
            ' then 내부계정코드 keeps each group contiguous, which the look-ahead below depends on.
            sqlQuery = "SELECT 분류.분류레벨, 분류.계정대분류, 분류.계정대분류명, 분류.상위식별자, 분류.식별자"
            sqlQuery = sqlQuery & ", 계정.내부계정코드, 계정.계정코드, 계정.재무제표라벨 as 계정명, 계정.차대변구분"
            sqlQuery = sqlQuery & ", case when 계정.계정코드 <> '' then 분류.분류레벨+1 else 0 end as 계정과목분류레벨"
            sqlQuery = sqlQuery & ", 당기.차변합계 as 당기차변합계, 당기.대변합계 as 당기대변합계, 당기.잔액합계 as 당기잔액합계"
            sqlQuery = sqlQuery & ", 전기.차변합계 as 전기차변합계, 전기.대변합계 as 전기대변합계, 전기.잔액합계 as 전기잔액합계"
            sqlQuery = sqlQuery & " FROM " & cls계정대분류.TBLNAME_계정대분류 & " 분류"
            sqlQuery = sqlQuery & " LEFT JOIN " & cls계정과목.TBLNAME_계정과목 & " 계정 ON 분류.계정대분류=계정.계정대분류 and (계정.재무제표항목 <> 'N' or 계정.재무제표항목 is null)"
            sqlQuery = sqlQuery & " LEFT JOIN "
            sqlQuery = sqlQuery & " (SELECT 일계.계정코드"
            sqlQuery = sqlQuery & ", sum(일계.차변금액) as 차변합계"
            sqlQuery = sqlQuery & ", sum(일계.대변금액) as 대변합계"
            sqlQuery = sqlQuery & ", sum(일계.잔액) as 잔액합계"
            sqlQuery = sqlQuery & " FROM " & cls계정일계.TBLNAME_계정일계 & " 일계"
            sqlQuery = sqlQuery & " WHERE 일계.거래일자>=" & 당기시작일자
            sqlQuery = sqlQuery & " AND 일계.거래일자<=" & 당기마감일자
            ' Only 일계 rows with 자료종류 up to '2' (a string comparison) and 폐기여부 'N' are summed.
            sqlQuery = sqlQuery & " AND 일계.자료종류<='2'"
            sqlQuery = sqlQuery & " AND 일계.폐기여부='N'"
            sqlQuery = sqlQuery & " GROUP BY 일계.계정코드"
            sqlQuery = sqlQuery & ") 당기 ON 계정.계정코드=당기.계정코드"
            sqlQuery = sqlQuery & " LEFT JOIN "
            sqlQuery = sqlQuery & " (SELECT 일계.계정코드"
            sqlQuery = sqlQuery & ", sum(일계.차변금액) as 차변합계"
            sqlQuery = sqlQuery & ", sum(일계.대변금액) as 대변합계"
            sqlQuery = sqlQuery & ", sum(일계.잔액) as 잔액합계"
            sqlQuery = sqlQuery & " FROM " & cls계정일계.TBLNAME_계정일계 & " 일계"
            sqlQuery = sqlQuery & " WHERE 일계.거래일자>=" & 전기시작일자
            sqlQuery = sqlQuery & " AND 일계.거래일자<=" & 전기마감일자
            sqlQuery = sqlQuery & " AND 일계.자료종류 <='2'"
            sqlQuery = sqlQuery & " AND 일계.폐기여부='N'"
            sqlQuery = sqlQuery & " GROUP BY 일계.계정코드"
            sqlQuery = sqlQuery & ") 전기 ON 계정.계정코드=전기.계정코드"
            sqlQuery = sqlQuery & " WHERE (분류.상위식별자='자산' OR 분류.상위식별자='부채' OR 분류.상위식별자='자본')"
            sqlQuery = sqlQuery & " ORDER BY 분류.계정대분류, 계정.내부계정코드"

            ' cmd and dr come from this call and are released in both the Catch block and the exit
            ' block.
            Call DatabaseManager.setodbcCmd(cmd, dr)

            cmd.CommandText = sqlQuery
            adapt.SelectCommand = cmd
            adapt.Fill(ds)
            Dim rowCount As Integer
            Dim bShow항목 As Boolean
            rowCount = ds.Rows.Count
            ' Starting size only; drawData enlarges the sheet as rows are written. For example,
            ' 100 rows give Fix(99 / 48) + 1 = 3 pages, which is 159 rows. Zero rows still give
            ' one page.
            m_pageCount = Fix((rowCount - 1) / ROW_DATA_COUNT) + 1
            m_spread.ActiveSheet.RowCount = m_pageCount * ROW_COUNT

            ' m_oldPageNo is still -1, so the first iteration draws page 1's header.
            m_row = 0
            progressbar.Visible = True
            Call initData()

            Dim n계정분류코드2 As String = ""
            Dim b계정대분류명1 As Boolean = False
            Dim b총계 As Boolean = False
            bShow항목 = True
            For i = 0 To rowCount - 1
                ' The progress bar updates only when the percentage is a multiple of 5.
                If (Fix(i / rowCount * 100)) Mod 5 = 0 Then
                    progressbar.Value = Fix(i / rowCount * 100)
                End If
                bShow항목 = True

                rs = ds.Rows(i)
                ' Page check before each row. The same check follows every extra drawData call, so
                ' a heading lands wherever m_row crosses a page boundary.
                m_pageNo = Fix(m_row / ROW_COUNT) + 1
                If m_pageNo <> m_oldPageNo Then
                    If m_oldPageNo <> -1 Then
                        ret = drawFooter(m_oldPageNo)
                        If ret = False Then
                            GoTo gotoExit
                        End If
                    End If
                    ret = drawHeader()
                    If ret = False Then
                        GoTo gotoExit
                    End If
                End If
                m_oldPageNo = m_pageNo
                Call initData()
                분류레벨 = CInt(cls공통.checknull(rs.Item("분류레벨"), "N"))
                계정분류코드 = cls공통.checknull(rs.Item("계정대분류"), "S")
                계정분류명 = cls공통.checknull(rs.Item("계정대분류명"), "S")
                상위식별자 = cls공통.checknull(rs.Item("상위식별자"), "S")
                계정과목분류레벨 = CInt(cls공통.checknull(rs.Item("계정과목분류레벨"), "N"))
                계정코드 = cls공통.checknull(rs.Item("계정코드"), "S")
                계정명 = cls공통.checknull(rs.Item("계정명"), "S")
                차대변구분2 = cls공통.checknull(rs.Item("차대변구분"), "S")
                차대변구분 = "차"
                ' 차대변구분 sets the sign of every balance: 자산 rows use 차변 minus 대변, and 부채 or 자본 rows
                ' use 대변 minus 차변. 차대변구분2 is the account's own side and only affects deduction
                ' display.
                Select Case 상위식별자
                    Case "부채", "자본"
                        차대변구분 = "대"
                End Select

                If 계정코드 = "" Or (n계정분류코드2 <> 계정분류명) Then
                    b계정대분류명1 = False
                End If

                ' At the first row of a new group at level 2 or deeper, it sums the balances of
                ' this row and every following row, stopping at a row of the same or a shallower
                ' level with a different code. The sum uses the group's sign for all rows, so
                ' deduction accounts lower the subtotal. The result becomes the balance shown on
                ' the group's label row.
                If 분류레벨 > 1 And 계정분류코드 <> m_이전계정분류코드(분류레벨 - 1) Then
                    Dim nBalance1 As Double = 0
                    Dim nBalance2 As Double = 0
                    Dim nBalance As Double
                    Dim i3 As Integer
                    Dim nDebit As Double
                    Dim nCredit As Double

                    For i3 = i To rowCount - 1
                        rs = ds.Rows(i3)
                        If 분류레벨 >= CInt(cls공통.checknull(rs.Item("분류레벨"), "N")) And 계정분류코드 <> cls공통.checknull(rs.Item("계정대분류"), "S") Then
                            Exit For
                        End If
                        nDebit = CDbl(cls공통.checknull(rs.Item("당기차변합계"), "D"))
                        nCredit = CDbl(cls공통.checknull(rs.Item("당기대변합계"), "D"))
                        If 차대변구분 = "차" Then
                            nBalance = nDebit - nCredit
                        Else
                            nBalance = nCredit - nDebit
                        End If
                        nBalance1 += nBalance

                        nDebit = CDbl(cls공통.checknull(rs.Item("전기차변합계"), "D"))
                        nCredit = CDbl(cls공통.checknull(rs.Item("전기대변합계"), "D"))
                        If 차대변구분 = "차" Then
                            nBalance = nDebit - nCredit
                        Else
                            nBalance = nCredit - nDebit
                        End If
                        nBalance2 += nBalance
                    Next i3
                    당기잔액 = nBalance1
                    전기잔액 = nBalance2
                    ' The look-ahead reused rs, so it is pointed back at the current row before
                    ' the fields below read it again.
                    rs = ds.Rows(i)
                End If

                ' A classification that has accounts arrives only as account rows. On the first of
                ' them, the classification name is drawn as its own row with the look-ahead
                ' subtotal. The account's level and name are then restored.
                If n계정분류코드2 <> 계정분류명 AndAlso 계정코드 <> "" Then ' 이전에 대분류명 출력하고 지금 출력해야 하는 경우
                    계정과목분류레벨 = 0
                    계정명 = cls공통.checknull(rs.Item("계정대분류명"), "S")
                    ret = drawData(False, False)
                    If Not ret Then
                        GoTo gotoExit
                    End If
                    m_pageNo = Fix(m_row / ROW_COUNT) + 1
                    If m_pageNo <> m_oldPageNo Then
                        If m_oldPageNo <> -1 Then
                            ret = drawFooter(m_oldPageNo)
                            If ret = False Then
                                GoTo gotoExit
                            End If
                        End If
                        ret = drawHeader()
                        If ret = False Then
                            GoTo gotoExit
                        End If
                    End If
                    계정과목분류레벨 = CInt(cls공통.checknull(rs.Item("계정과목분류레벨"), "N"))
                    계정명 = cls공통.checknull(rs.Item("계정명"), "S")
                End If

                ' Recomputes both balances from this account's own sums, replacing any group
                ' subtotal computed above.
                If 계정코드 <> "" Then  ' 과목이면 찍어야 한다
                    당기차변합계 = CDbl(cls공통.checknull(rs.Item("당기차변합계"), "D"))
                    당기대변합계 = CDbl(cls공통.checknull(rs.Item("당기대변합계"), "D"))
                    If 차대변구분 = "차" Then
                        당기잔액 = 당기차변합계 - 당기대변합계
                    Else
                        당기잔액 = 당기대변합계 - 당기차변합계
                    End If
                    전기차변합계 = CDbl(cls공통.checknull(rs.Item("전기차변합계"), "D"))
                    전기대변합계 = CDbl(cls공통.checknull(rs.Item("전기대변합계"), "D"))
                    If 차대변구분 = "차" Then
                        전기잔액 = 전기차변합계 - 전기대변합계
                    Else
                        전기잔액 = 전기대변합계 - 전기차변합계
                    End If

                    ' Totals are added before the zero-balance test, so hidden accounts still
                    ' count.
                    Select Case 상위식별자
                        Case "자산"
                            당기자산총계 += 당기잔액
                            전기자산총계 += 전기잔액
                        Case "부채"
                            당기부채총계 += 당기잔액
                            전기부채총계 += 전기잔액
                        Case "자본"
                            당기자본총계 += 당기잔액
                            전기자본총계 += 전기잔액
                    End Select
                    If b잔액0포함 = False And 당기잔액 = 0 And 전기잔액 = 0 Then
                        bShow항목 = False
                    End If
                Else    ' 이번 row가 계정코드 == ""인 계정대분류명을 찍어야 하는 row인가?
                    ' A new level-1 section first closes the previous one. The 자산 total is drawn,
                    ' as a total row, when 부채 begins, and the 부채 total is drawn when 자본 begins.
                    ' b총계 keeps its value between iterations.
                    If 분류레벨 = 1 And n계정분류코드2 <> 계정분류명 Then
                        Select Case 상위식별자
                            Case "부채"
                                계정명 = "자 산 총 계"
                                당기잔액 = 당기자산총계
                                전기잔액 = 전기자산총계
                                b총계 = True
                            Case "자본"
                                계정명 = "부 채 총 계"
                                당기잔액 = 당기부채총계
                                전기잔액 = 전기부채총계
                                b총계 = False
                        End Select
                        ret = drawData(b총계)
                        If Not ret Then
                            GoTo gotoExit
                        End If
                        m_pageNo = Fix(m_row / ROW_COUNT) + 1
                        If m_pageNo <> m_oldPageNo Then
                            If m_oldPageNo <> -1 Then
                                ret = drawFooter(m_oldPageNo)
                                If ret = False Then
                                    GoTo gotoExit
                                End If
                            End If
                            ret = drawHeader()
                            If ret = False Then
                                GoTo gotoExit
                            End If
                        End If
                        당기잔액 = 0
                        전기잔액 = 0
                    End If
                    계정명 = cls공통.checknull(rs.Item("계정대분류명"), "S")
                End If

                If bShow항목 Then
                    ret = drawData(False, False)
                    If Not ret Then
                        GoTo gotoExit
                    End If
                End If
                ' Remembered so the next row can tell whether the classification name changed.
                n계정분류코드2 = 계정분류명

                ' Records this level's code for the next row's group-start test.
                m_이전계정분류코드(분류레벨 - 1) = 계정분류코드
                m_oldPageNo = m_pageNo
            Next i

            ' 총계를 찍어 준다.
            당기부채와자본총계 = 당기부채총계 + 당기자본총계
            전기부채와자본총계 = 전기부채총계 + 전기자본총계

            분류레벨 = 1
            계정과목분류레벨 = 0
            계정명 = "자 본 총 계"
            당기잔액 = 당기자본총계
            전기잔액 = 전기자본총계
            ' The closing rows repeat the page check, so they can start a new page with its own
            ' header.
            m_pageNo = Fix(m_row / ROW_COUNT) + 1
            If m_pageNo <> m_oldPageNo Then
                If m_oldPageNo <> -1 Then ret = drawFooter(m_oldPageNo)
                If ret Then ret = drawHeader()
                If Not ret Then GoTo gotoExit
            End If
            ret = drawData()
            If Not ret Then
                GoTo gotoExit
            End If
            m_pageNo = Fix(m_row / ROW_COUNT) + 1
            If m_pageNo <> m_oldPageNo Then
                If m_oldPageNo <> -1 Then
                    ret = drawFooter(m_oldPageNo)
                    If ret = False Then
                        GoTo gotoExit
                    End If
                End If
                ret = drawHeader()
                If ret = False Then
                    GoTo gotoExit
                End If
            End If

            계정명 = "부채와 자본 총계"
            당기잔액 = 당기부채와자본총계
            전기잔액 = 전기부채와자본총계
            ' The final row is drawn as a total, with the "=" underline row below it.
            ret = drawData(True, True)
            If Not ret Then
                GoTo gotoExit
            End If
            ' The last page also gets its drawFooter call.
            If m_oldPageNo <> -1 Then
                ret = drawFooter(m_pageNo)
                If ret = False Then
                    GoTo gotoExit
                End If
            End If
        Catch ex As Exception
            progressbar.Visible = False
            ret = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
' Early exits jump here and normal completion falls through, so the progress bar is hidden and the
' command released either way.
gotoExit:
        progressbar.Visible = False
        DatabaseManager.resetodbcCmd(cmd, dr)
        Return ret
    End Function
End Class
