' Shows stock data in the spread sheet spread상품재고장 and prints it as a paged report. process인쇄
' prepares UltraPrintDocument1 and either sends it through PrintDialog1 or opens it in
' PrintPreviewDialog1. pd1_BeginPrint must run before the first pd1_PrintPage because it resets
' the state the pages share: margins, data font, page_no, current_row, the carried-over cell text
' in str행자료 and the previous classification. Each pd1_PrintPage call reads sheet rows from
' current_row, wraps long text cells, carries any unfinished text to the next page and stores the
' next row back in current_row. process기초재고및현재고집계 runs two aggregation steps behind a progress
' window.
Imports System.Drawing.Printing

Partial Public Class StockComparisonForm
    Inherits System.Windows.Forms.Form

    Dim strFieldsArray() As String = {"상품분류코드", "상품분류명", "상품제조사", "상품모델명", "상품명", "상품코드", "상품규격", "상품단위", "매입가격세액포함여부", "매입가격", "상품소매출가격", "기초매입가격", "기초재고", "창고명", "비교재고", "상품현재고", "실사재고", "조정수량", "조정여부", "재고금액", "상품AS현재고", "상품데모현재고", "상품수탁현재고", "상품단종여부", "상품등록일자"}
    Dim m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    Dim m_n창고번호 As Integer = 0
    Dim m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Its 조건_b위탁출고수량차감 flag adds a note to the printed header line.
    ''' </summary>
    Dim m_cls상품현재고 As cls상품현재고 = New cls상품현재고("")
    Dim m_cls실사 As cls상품실사재고 = New cls상품실사재고("")
    Dim m_cls전표 As cls전표 = New cls전표("")
    Dim m_cls상품 As cls상품마스터 = New cls상품마스터("")
    Dim m_b기초재고변경됨 As Boolean = False
    Dim m_사용권한 As cls사용권한 = New cls사용권한("")

#Region "인쇄 관련"
    Dim pen As Pen = New Pen(Color.Black)
    Dim font1 As Font = New Font("돋움", 2, FontStyle.Regular, GraphicsUnit.Millimeter)

    '제목
    Dim font제목 As Font = New Font("굴림", 5, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
    '거래처
    Dim font거래처 As Font = New Font("돋움", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
    '자료-타이틀
    Dim font자료타이틀 As Font = New Font("굴림", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
    '상호
    Dim font상호 As Font = New Font("돋움", 4, FontStyle.Regular, GraphicsUnit.Millimeter)
    '페이지
    Dim font페이지 As Font = New Font("돋움", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
    'DEMO
    Dim fontDemo As Font = New Font("굴림", 50, FontStyle.Regular, GraphicsUnit.Millimeter)

    ''' <summary>
    ''' demoBrush is replaced with a light gray brush in pd1_PrintPage when the page settings are
    ''' not color.
    ''' </summary>
    Dim brush As SolidBrush = New SolidBrush(Color.Black)
    Dim lgBrush As SolidBrush = New SolidBrush(Color.LightGray)
    Dim demoBrush As SolidBrush = New SolidBrush(Color.LightPink)

    ' 자료 줄의 위 끝, 아래 끝과 줄 높이 (출력 단위). 페이지마다 pd1_PrintPage가 다시 정한다.
    Dim start_y As Single
    Dim end_y As Single
    Dim data_step As Single
    ' 자료 글꼴: 작업환경의 일반보고서 자료글꼴로 인쇄를 시작할 때 만든다.
    Dim font자료 As Font

    ''' <summary>
    ''' Every position and size on the page goes through this conversion, so the layout numbers in
    ''' millimetres become whole print units.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        Return cls작업환경.mm2punit(mm)
    End Function

    ''' <summary>
    ''' 인쇄 작업마다 첫 행, 첫 페이지부터 다시 시작한다: 여백, 자료 글꼴, 넘겨 둔 행자료와 이전 분류를 초기화한다.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        base_x = mm2unit(g_작업환경.일반보고서_여백_왼쪽)
        base_y = mm2unit(g_작업환경.일반보고서_여백_위쪽)
        ' Clears text carried over from an earlier print job so the first page does not start with
        ' leftover wrapped text.
        For i As Integer = 0 To UBound(str행자료)
            str행자료(i) = ""
        Next
        m_str이전분류코드 = ""
        m_str이전분류명 = ""
        ' The data font size is also the line pitch, because pd1_PrintPage sets data_step to
        ' mm2unit(FSIZE_자료).
        FSIZE_자료 = g_작업환경.일반보고서_자료글꼴_크기
        font자료 = New Font(g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)
        ' Pages are numbered from 1, and the page range checks in pd1_PrintPage compare against
        ' this counter.
        page_no = 1
        current_row = 0
    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
    End Sub

    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
    End Sub

    Dim FSIZE_자료 As Single = 3.2

    Dim base_x As Single = 0
    Dim base_y As Single = 0
    Dim current_row As Integer = 0
    Dim page_no As Integer = 0

    ''' <summary>
    ''' Holds the unprinted tail of each wrapped text cell when a page fills up mid-row. Only
    ''' indexes 0 to UBound(cols_x) are used. A non-empty entry means the next page continues that
    ''' same row.
    ''' </summary>
    Dim str행자료(20) As String
    ''' <summary>
    ''' These keep the last classification code and name seen, across pages, to detect group
    ''' changes.
    ''' </summary>
    Dim m_str이전분류코드 As String = ""
    Dim m_str이전분류명 As String = ""

    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim x, y As Single
        Dim r As Integer
        Dim w As Double
        Dim size As SizeF
        Dim i, page_from, page_to, print_range As Integer

        ' The range comes from the print dialog. In preview no dialog is shown, so the document's
        ' default settings apply.
        print_range = e.PageSettings.PrinterSettings.PrintRange
        page_from = e.PageSettings.PrinterSettings.FromPage
        page_to = e.PageSettings.PrinterSettings.ToPage

        If Not e.PageSettings.Color Then
            demoBrush = New SolidBrush(Color.LightGray)
        End If

' Control jumps back here to lay out the next page on the same sheet when a page before page_from
' is skipped. r_idx is re-read from current_row each time.
next_page:
        e.Graphics.Clear(Color.White)

        '현재 행
        Dim r_idx As Integer = current_row

        Dim spOBJ As FarPoint.Win.Spread.SheetView = spread상품재고장.ActiveSheet

        ' Only pages up to the end of the chosen range are drawn; any other page is laid out
        ' under an empty clip so the rows still advance. A page before page_from is drawn to use
        ' up its rows and cleared at the end.
        If Not (print_range = PrintRange.AllPages Or (print_range = PrintRange.SomePages And page_no <= page_to)) Then
            e.Graphics.SetClip(New Rectangle(0, 0, 0, 0))
        End If
        ' When all rows are used up, nothing is drawn and HasMorePages is set to False below.
        If r_idx < spOBJ.RowCount Then

            ' h is the content width and w the distance from the top margin to the bottom of the
            ' data area, both in millimetres.
            Dim h As Double = 195
            w = 263
            Dim str As String

            x = base_x + mm2unit(h / 2) '중앙
            y = base_y + mm2unit(1)
            Dim s_X As Single = x
            Dim s_Y As Single = y
            size = e.Graphics.MeasureString(ScreenId, font제목)
            ' Centres the title by shifting it left by half its measured width from the midpoint
            ' base_x + h/2.
            s_X = x - (size.Width / 2)
            e.Graphics.DrawString(ScreenId, font제목, brush, s_X, s_Y)

            x = base_x + mm2unit(1)
            y = base_y + mm2unit(10)
            s_X = x
            s_Y = y
            str = ""
            '검색어 
            If Trim(ed검색어.Text) <> "" Then
                If str <> "" Then str += ", "
                str += "검색어: " + Trim(ed검색어.Text)
            End If

            If str <> "" Then str += ", "
            str += "자료개수: " + lb자료개수.Text + "개"
            If m_cls상품현재고.조건_b위탁출고수량차감 Then
                str += ", (위탁출고수량포함)"
            End If
            e.Graphics.DrawString(str, font거래처, brush, s_X, s_Y)

            str = "기준일자: " + dt기준일자.Value.ToShortDateString
            size = e.Graphics.MeasureString(str, font거래처)
            ' Right-aligns the reference date so it ends at the right edge base_x + h.
            s_X = base_x + mm2unit(h) - size.Width
            e.Graphics.DrawString(str, font거래처, brush, s_X, s_Y)

            s_Y += mm2unit(3.3)
            s_X = x
            str = "재고 평가금액(세액 미포함): " + lb재고금액세액미포함.Text + g_작업환경.화폐단위
            str += ", 재고 평가금액(세액 포함): " + lb재고금액세액포함.Text + g_작업환경.화폐단위
            e.Graphics.DrawString(str, font거래처, brush, s_X, s_Y)

            s_Y += mm2unit(3.3)


            Dim EX As Single, sy As Single, ey As Integer

            '구분선
            s_Y += mm2unit(0.5)
            s_X = base_x
            EX = s_X + mm2unit(h)
            sy = s_Y
            e.Graphics.DrawLine(pen, s_X, s_Y, EX, sy)

            '타이틀
            s_Y += mm2unit(1)

            ' Text columns ("C") are left-aligned from m_iX_Start(col) and clipped at
            ' m_iX_Start(col + 1). Numeric columns ("D") end at cols_x(col). cols_len holds the
            ' sheet column index to read: product name from 4, current stock from 15, stock amount
            ' from 19.
            Dim cols_name() As String = {"분류코드/분류명", "제조자", "상품명", "현재고", "현재고금액"}
            Dim cols_type() As String = {"C", "C", "C", "D", "D"} 'C:문자열, N:숫자, D:소수점,
            Dim cols_len() As String = {0, 2, 4, 15, 19}
            Dim cols_x() As Double = {48, 74, 151, 164, 194}

            '데이타
            '열-문자열, 숫자데이타
            Dim m_iX_Start As Double() = {1, 48, 74, 151}

            For i = 0 To UBound(cols_x)
                str = cols_name(i)
                If cols_type(i) = "C" Then
                    s_X = base_x + mm2unit(m_iX_Start(i))
                Else
                    size = e.Graphics.MeasureString(str, font자료타이틀)
                    s_X = base_x + mm2unit(cols_x(i)) - size.Width
                End If
                e.Graphics.DrawString(str, font자료타이틀, brush, s_X, s_Y)
            Next

            s_Y += mm2unit(3.3)

            '구분선
            s_Y += mm2unit(1)
            sy = s_Y
            s_X = base_x
            e.Graphics.DrawLine(pen, s_X, s_Y, EX, sy)

            '자료
            s_Y += mm2unit(0.5)
            start_y = s_Y
            end_y = base_y + mm2unit(w)
            data_step = mm2unit(FSIZE_자료)

            ' Counts the whole data lines that fit, rounded to an integer, then pulls end_y back
            ' onto a line boundary. For example, a 1000-unit area with a 38-unit step gives 26.3,
            ' which rounds to 26, so end_y = start_y + 988.
            r = (end_y - start_y) / data_step
            end_y = start_y + (r * data_step)

            s_X = base_x
            s_Y = end_y
            EX = base_x + mm2unit(h)
            sy = s_Y
            e.Graphics.DrawLine(pen, s_X, s_Y, EX, sy)

            '상호
            s_Y += mm2unit(0.5)
            s_X = base_x + mm2unit(1)
            str = g_작업환경.회사정보.상호
            ' If the key check fails or the business number prefix matches getZero3, str is
            ' replaced by a table string. That string is drawn large twice at fixed print-unit
            ' offsets, not converted from millimetres, and it also takes the place of the company
            ' name in the footer.
            If Not g_작업환경.환경설정.valid인증키(g_작업환경) Or
                Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3 Then

                str = cls환경설정.GetDecodedManSangTable()
                e.Graphics.DrawString(str, fontDemo, demoBrush, base_x, base_y + (150.25 + 142))
                e.Graphics.DrawString(str, fontDemo, demoBrush, base_x, base_y + 876.75)
            End If
            e.Graphics.DrawString(str, font상호, brush, s_X, s_Y)

            ' 제목 + 날짜
            s_X = base_x + mm2unit(h)
            str = Application.ProductName & "(" & Application.ProductVersion & ")"
            ' The footer shows product name and version, the current time in "u" format without
            ' the trailing Z, and the page number, all right-aligned.
            str = str & "  " & DateTime.Now.ToString("u").Replace("Z", "") _
            & "  Page: " & Format(page_no, "#,##0")
            size = e.Graphics.MeasureString(str, font페이지)
            s_X = s_X - size.Width
            e.Graphics.DrawString(str, font페이지, brush, s_X, s_Y)


            '자료
            x = base_x + mm2unit(1)
            y = start_y

            Dim intLineIndex As Integer = 0
            Dim intLine As Integer = 0

            '줄수 
            r = (end_y - start_y) / data_step

            Dim isChangeClassCode As Boolean = False

            s_Y = y

            '분류별 인쇄 여부
            If chk분류별인쇄.Checked And r_idx = 0 Then
                m_str이전분류코드 = Trim(spOBJ.Cells(r_idx, 0).Text)
                m_str이전분류명 = Trim(spOBJ.Cells(r_idx, 1).Text)
            End If

            Do While intLineIndex < r
                If r_idx >= spOBJ.RowCount Then
                    Exit Do
                End If

                isChangeClassCode = False
                ' cb분류정렬 chooses whether column 0 (code) or column 1 (name) defines a group
                ' change, and rows whose column 4 is "소계" never count as one. With chk분류별인쇄
                ' checked, a change ends the page without advancing r_idx, so the new group starts
                ' the next page; the stored value already matches by then, so it does not break
                ' again. Otherwise a separator is drawn.
                Select Case Trim(cb분류정렬.Text)
                    Case "분류코드"
                        If Not (Trim(spOBJ.Cells(r_idx, 4).Text) = "소계") And
                            Not (m_str이전분류코드 = Trim(spOBJ.Cells(r_idx, 0).Text)) Then
                            m_str이전분류코드 = Trim(spOBJ.Cells(r_idx, 0).Text)
                            If chk분류별인쇄.Checked Then
                                Exit Do
                            Else
                                isChangeClassCode = True
                                m_str이전분류코드 = Trim(spOBJ.Cells(r_idx, 0).Text)
                                m_str이전분류명 = Trim(spOBJ.Cells(r_idx, 1).Text)
                            End If
                        End If
                    Case "분류명"
                        If Not (Trim(spOBJ.Cells(r_idx, 4).Text) = "소계") And
                            Not (m_str이전분류명 = Trim(spOBJ.Cells(r_idx, 1).Text)) Then
                            m_str이전분류명 = Trim(spOBJ.Cells(r_idx, 1).Text)
                            If chk분류별인쇄.Checked Then
                                Exit Do
                            Else
                                isChangeClassCode = True
                                m_str이전분류코드 = Trim(spOBJ.Cells(r_idx, 0).Text)
                                m_str이전분류명 = Trim(spOBJ.Cells(r_idx, 1).Text)
                            End If
                        End If
                End Select

                If isChangeClassCode Then
                    ' A thin line drawn just above the current row, from the first text column to
                    ' the right end of the last numeric column. Resetting intLine restarts the
                    ' five-row rule count for the new group.
                    Dim p As Pen = New Pen(Color.Black, mm2unit(0.1))
                    Dim lx As Single, rx As Single, ly As Single, ry As Single

                    lx = base_x + mm2unit(m_iX_Start(0))
                    rx = base_x + mm2unit(cols_x(UBound(cols_x)))
                    ly = s_Y - mm2unit(0.1)
                    ry = ly

                    e.Graphics.DrawLine(p, lx, ly, rx, ry)
                    p.Dispose()

                    intLine = 0

                End If

                sy = s_Y
                ey = s_Y

                Dim isPrinted As Boolean = False

                Dim isFirst As Boolean = False

                Dim col As Integer

                ' isFirst is True when this row is a continuation from the previous page. In that
                ' case text columns print only their carried tails, and numeric columns are
                ' skipped because they were printed with the row's start.
                For col = 0 To UBound(cols_x)
                    If str행자료(col) <> "" Then
                        isFirst = True
                        Exit For
                    End If
                Next

                For col = 0 To UBound(cols_x)
                    s_Y = sy

                    If cols_type(col) = "C" Then
                        '문자열
                        s_X = base_x + mm2unit(m_iX_Start(col))
                        EX = base_x + mm2unit(m_iX_Start(col + 1))

                        If str행자료(col) <> "" Then
                            str = str행자료(col)
                        Else
                            str = ""
                            If Not isFirst Then

                                str = Trim(cls공통.checknull(spOBJ.Cells(r_idx, cols_len(col)).Text, "S"))

                                Select Case cols_len(col)
                                    ' Column 0 is printed as "code/name" only when both the code
                                    ' and the name from column 1 are non-empty; otherwise the code
                                    ' alone is shown.
                                    Case 0 '분류코드, 분류명
                                        If Not (str = "") And
                                        Not (Trim(cls공통.checknull(spOBJ.Cells(r_idx, 1).Text, "S")) = "") Then

                                            str += "/" + Trim(cls공통.checknull(spOBJ.Cells(r_idx, 1).Text, "S"))
                                        End If
                                End Select

                            End If
                        End If

                        '한줄 출력
get_next_word:
                        ' If the text is wider than its column, characters are added one at a time
                        ' until the width is exceeded, and the string is split before that
                        ' character. If the fourth character overflows, str keeps three characters
                        ' and remain_str starts at the fourth.
                        size = e.Graphics.MeasureString(str, font자료)
                        Dim remain_str As String = ""
                        If size.Width > EX - s_X Then
                            For i = 1 To str.Length

                                remain_str += Mid(str, i, 1)
                                size = e.Graphics.MeasureString(remain_str, font자료)

                                If size.Width > EX - s_X Then
                                    remain_str = Mid(str, i)
                                    str = Mid(str, 1, i - 1)
                                    Exit For
                                End If
                            Next
                        End If

                        e.Graphics.DrawString(str, font자료, brush, s_X, s_Y)

                        If remain_str = "" Then

                            str행자료(col) = ""
                        Else

                            ' Each wrapped line moves down one data_step. Reaching the bottom
                            ' stores the tail for the next page and sets isPrinted, so the row is
                            ' not counted as finished.
                            s_Y += data_step
                            If s_Y >= end_y Then
                                str행자료(col) = remain_str
                                isPrinted = True
                            Else
                                str = remain_str
                                GoTo get_next_word
                            End If
                        End If
                    Else
                        If Not isFirst Then
                            '숫자, 소수점
                            str행자료(col) = ""
                            If (cols_type(col)) = "N" Then
                                str = Format(CInt(cls공통.checknull(spOBJ.Cells(r_idx, cols_len(col)).Text, "N")), "#,##0")
                            Else
                                ' Every numeric column here is type "D", so the value goes through
                                ' cls작업환경.format_internal, not the integer "#,##0" format.
                                str = cls작업환경.format_internal(cls공통.checknull(spOBJ.Cells(r_idx, cols_len(col)).Text, "D"))

                            End If
                            size = e.Graphics.MeasureString(str, font자료)
                            ' Right-aligns the number so it ends at cols_x(col).
                            s_X = base_x + mm2unit(cols_x(col)) - (size.Width)
                            EX = base_x + mm2unit(cols_x(col))
                            e.Graphics.DrawString(str, font자료, brush, s_X, s_Y)
                        End If

                    End If
                    ' ey tracks the lowest line used by any column, so the next row starts below
                    ' the tallest wrapped cell.
                    If s_Y > ey Then ey = s_Y

                Next

                ' An unfinished row leaves r_idx unchanged, so current_row points at it and the
                ' next page resumes that row.
                If isPrinted Then Exit Do

                intLineIndex = intLineIndex + 1
                r_idx = r_idx + 1
                intLine = intLine + 1
                s_Y = ey

                s_Y += data_step

                ' With chk가로줄인쇄 checked, a thin rule is drawn after every fifth row since the last
                ' group separator, starting at the product-name column.
                If chk가로줄인쇄.Checked And intLine Mod 5 = 0 Then

                    Dim p As Pen = New Pen(Color.Black, mm2unit(0.1))
                    Dim lx As Single, rx As Single, ly As Single, ry As Single

                    lx = base_x + mm2unit(m_iX_Start(2))
                    rx = base_x + mm2unit(cols_x(UBound(cols_x)))
                    ly = s_Y - mm2unit(0.1)
                    ry = ly

                    e.Graphics.DrawLine(p, lx, ly, rx, ry)
                    p.Dispose()

                End If

                If s_Y >= end_y Then Exit Do

            Loop '자료

            ' Saves the next row for the following PrintPage call. Only this field carries
            ' progress between pages.
            current_row = r_idx
        End If

        If r_idx >= spOBJ.RowCount Then
            e.HasMorePages = False
        Else
            ' For a page range, printing stops once page_to is reached, even if rows remain.
            If print_range = PrintRange.SomePages And page_no >= page_to Then
                e.HasMorePages = False
            Else
                e.HasMorePages = True
            End If
        End If

        page_no += 1
        ' A page before page_from is not sent: the next page is drawn on the same sheet.
        If print_range = PrintRange.SomePages And page_no <= page_from Then
            e.Graphics.Clear(Color.White)
            If e.HasMorePages Then GoTo next_page
        End If
        spOBJ = Nothing
    End Sub

#End Region

    Dim m_bFirstRun As Boolean = True


    '인쇄
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        ' Returns silently when the 인쇄 tool is disabled. In preview mode the dialog is skipped and
        ' Print is never called; the preview dialog drives the same print handlers.
        Try
            If Not ToolbarManager.Tools("인쇄").SharedProps.Enabled Then Return
            Dim b프린터설정 As Boolean = False
            With UltraPrintDocument1
                .DocumentName = ScreenId

                ' The configured printer is used only when cls인쇄 accepts its name; otherwise the
                ' document's current printer stays.
                If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then
                    .PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명
                End If

                With .DefaultPageSettings
                    .Landscape = False
                    ' Color follows the printer's capability, and pd1_PrintPage reads it to choose
                    ' the demoBrush colour.
                    .Color = .PrinterSettings.SupportsColor
                End With

                If Not b미리보기 Then
                    With PrintDialog1
                        ' Enables the page-range choice that pd1_PrintPage reads as
                        ' PrintRange.SomePages with FromPage and ToPage.
                        .AllowSomePages = True
                        .Document = UltraPrintDocument1
                        If .ShowDialog() = DialogResult.OK Then
                            b프린터설정 = True
                        End If
                    End With

                End If

                If b프린터설정 Then
                    .Print()
                End If
            End With

            If b미리보기 Then
                With PrintPreviewDialog1
                    .WindowState = FormWindowState.Maximized
                    .Document = UltraPrintDocument1
                    .ShowDialog()
                End With
            End If

        Catch ex As Exception
            ' Any failure while setting up or printing is reported through disErrMsg instead of
            ' being raised.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try


    End Sub

    '종료
    Private Sub process닫기()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Shows a progress window and calls DoEvents so it can paint before the work starts. It then
    ''' runs base stock aggregation before current stock aggregation. It returns True only if both
    ''' finish without an exception; an exception is swallowed and gives False. The window is hidden
    ''' and disposed in either case.
    ''' </summary>
    Private Function process기초재고및현재고집계() As Boolean
        Dim result As Boolean = False
        Dim f As StatusProgressForm = Nothing
        Try
            f = New StatusProgressForm
            f.set제목("작업상태")
            f.lbMsg.Text = "기초재고 관련 항목이 수정되어 집계작업을 수행하고 있습니다." + vbCrLf + "잠시 기다려주십시오..."
            f.Show()
            Application.DoEvents()

            process기초재고집계()
            process현재고집계()

            result = True

        Catch ex As Exception
            result = False
        End Try
        If Not f Is Nothing Then
            f.Visible = False
            f.Dispose()
        End If
        Return result
    End Function

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents chk분류명 As System.Windows.Forms.CheckBox
    Friend WithEvents chk규격 As System.Windows.Forms.CheckBox
    Friend WithEvents chk재고금액 As System.Windows.Forms.CheckBox
    Friend WithEvents chk모델명 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Source of every printed row. Columns 0, 1, 2, 4, 15 and 19 are read, and column 4 also marks
    ''' subtotal ("소계") rows.
    ''' </summary>
    Friend WithEvents spread상품재고장 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread상품재고장_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
