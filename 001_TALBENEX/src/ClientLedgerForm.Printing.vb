' Prints and previews the ledger rows held in spread거래처원장, and handles the form's load,
' activation, search, Enter-key and toolbar events. process인쇄 sets up UltraPrintDocument1 and then
' shows either a print dialog that allows page ranges or a maximized preview. pd1_PrintPage lays
' out one page per call. It shares current_row, page_no, start_y, end_y and data_step with the
' rest of the class, so each call resumes where the previous page stopped. The button, Enter-key
' and toolbar handlers do nothing while m_bDoEvents is False, and frm5310_Load keeps it False
' until initForms succeeds.
Imports System.Drawing.Printing

Partial Public Class ClientLedgerForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

#End Region
#Region " 화면관리 변수 "
#End Region

#Region "인쇄 관련 변수"
#End Region
#Region "인쇄루틴"
    ''' <summary>
    ''' Runs once per printed page. current_row and page_no live outside the handler, so each call
    ''' continues from the row where the previous page stopped, and page_no counts every page,
    ''' including pages outside the chosen range.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim v_pos_code As Integer = e.PageSettings.PrinterSettings.PrintRange
        Dim v_page_from As Integer = e.PageSettings.PrinterSettings.FromPage
        Dim v_page_to As Integer = e.PageSettings.PrinterSettings.ToPage
        ' bSkip is True only for a SomePages job whose page_no is still below FromPage. Such a
        ' page is laid out invisibly, and then the handler calls itself for the next page on the
        ' same Graphics, so the first physical sheet carries the FromPage content.
        Dim bSkip As Boolean = (v_pos_code = 2 And page_no < v_page_from)
        Dim bFinished As Boolean = False
        Dim color_내역 As Color = Color.Red
        Dim color_외출 As Color = Color.Blue
        Dim color_특별 As Color = Color.Green
        ' On a monochrome page the three highlight colours all become black and demoBrush becomes
        ' light gray. On a colour page they stay red, blue and green, and demoBrush keeps whatever
        ' it already held.
        If e.PageSettings.Color = False Then
            demoBrush = New SolidBrush(Color.LightGray)
            color_내역 = Color.Black
            color_외출 = Color.Black
            color_특별 = Color.Black
        End If
        With e
            ' Clearing matters for the recursive calls at the end: a skipped page and the page
            ' after it share one Graphics, so each layout must start on a blank surface.
            .Graphics.Clear(Color.White)
            ' With an empty clip every Draw and Fill call below still runs and still advances
            ' through the rows, but nothing appears on the page.
            If bSkip Then .Graphics.SetClip(RectangleF.Empty)
            Dim v_row As Integer
            Dim sz As SizeF
            Dim msg As String
            Dim w, h As Double
            Dim str_width, str_height As Single
            Dim y1 As Single
            Dim x2 As Single
            Dim col, i, j As Integer
            Dim b As Integer
            Dim brush_later As Brush
            Dim num As Double
            Try
                With spread거래처원장.ActiveSheet
                    ' v_row is a working copy; current_row is written back only after a page has
                    ' been laid out.
                    v_row = current_row
                    ' PrintRange 0 is AllPages and 2 is SomePages. A page is laid out only when all
                    ' pages are printed or page_no is at most ToPage, and only while spread rows
                    ' remain. Pages before FromPage are laid out with an empty clip, so their rows
                    ' are used up without drawing. Otherwise the body is skipped and only the
                    ' HasMorePages decision below runs.
                    If (v_pos_code = 0 Or (v_pos_code = 2 And page_no <= v_page_to)) And v_row < .RowCount Then
                        '제목
                        w = 210 - 13
                        ' w is 197 and h is 261 before mm2unit. w gives the ruled width and the
                        ' title centre at w/2, and h sets the bottom of the data area.
                        h = 297 - 36
                        Dim x As Single
                        Dim y As Single
                        x = base_x + mm2unit(w / 2)
                        y = base_y + mm2unit(1)
                        str_width = x
                        str_height = y
                        sz = e.Graphics.MeasureString(ScreenId, font제목)
                        ' The title is centred by moving left from the midpoint by half of its
                        ' measured width.
                        str_width = x - sz.Width / 2
                        e.Graphics.DrawString(ScreenId, font제목, brush, str_width, str_height)
                        '거래처명,전화,팩스
                        x = base_x + mm2unit(1)
                        y = base_y + mm2unit(10)
                        str_width = x
                        str_height = y
                        ' The customer text is shown as its split part 0 with part 1 in
                        ' parentheses. An empty 전표종류 prints "전체", any other value prints the name
                        ' from cls전표, and a search word is appended only when one was given.
                        msg = "거래처명: " + cls공통.getSplitValue(Trim(ed거래처명.Text), 0) + "(" + cls공통.getSplitValue(Trim(ed거래처명.Text), 1) + ")" + ", 전표종류: "
                        If m_cls검색조건.전표종류 = "" Then
                            msg += "전체"
                        Else
                            msg += cls전표.get전표종류명(m_cls검색조건.전표종류)
                        End If
                        If m_cls검색조건.검색어 <> "" Then
                            msg += ", 검색어: " + m_cls검색조건.검색어
                        End If
                        e.Graphics.DrawString(msg, font거래처, brush, str_width, str_height)
                        ' 전화 takes precedence over 긴급전화, so at most one phone number prints. The
                        ' line is right-aligned to the ruled width and raised 3.8 above the
                        ' customer line, so it sits above the period text.
                        If m_cls거래처마스터.전화 <> "" Or m_cls거래처마스터.긴급전화 <> "" Or m_cls거래처마스터.팩스 <> "" Then
                            msg = ""
                            If m_cls거래처마스터.전화 <> "" Then
                                msg += "전화: " + m_cls거래처마스터.전화
                            ElseIf m_cls거래처마스터.긴급전화 <> "" Then
                                msg += "전화: " + m_cls거래처마스터.긴급전화
                            End If
                            If m_cls거래처마스터.팩스 <> "" Then
                                msg += " 팩스: " + m_cls거래처마스터.팩스
                            End If
                            sz = e.Graphics.MeasureString(msg, font전화)
                            str_width = base_x + mm2unit(w) - sz.Width
                            e.Graphics.DrawString(msg, font전화, brush, str_width, str_height - mm2unit(3.8))
                        End If
                        ' The period is right-aligned on the same baseline as the customer line.
                        ' ToShortDateString follows the current culture.
                        msg = "기간: " + m_cls검색조건.시작일자.ToShortDateString + "부터 " + m_cls검색조건.종료일자.ToShortDateString + "까지"
                        sz = e.Graphics.MeasureString(msg, font거래처)
                        str_width = base_x + mm2unit(w) - sz.Width
                        e.Graphics.DrawString(msg, font거래처, brush, str_width, str_height)
                        str_height += mm2unit(3.3)
                        str_height += mm2unit(0.5)
                        str_width = base_x
                        ' x2, the right end of this rule, is reused for the header underline drawn
                        ' after the column titles.
                        x2 = str_width + mm2unit(w)
                        y1 = str_height
                        e.Graphics.DrawLine(pen, str_width, str_height, x2, y1)
                        str_height += mm2unit(1)
                        '자료
                        Dim 타이틀(0 To 9), 반복정렬(0 To 9) As String
                        Dim cols_x(0 To 9) As Integer
                        Dim pos(0 To 9) As Double
                        Dim cols_w(0 To 4) As Double
                        Dim str_buffer, str_addon As String
                        Dim data_width As Single
                        Dim line_x1, line_x2, line_y1, line_y2 As Single
                        Dim font_later As Font
                        타이틀(0) = "거래일자"
                        cols_x(0) = 0
                        반복정렬(0) = "C"
                        pos(0) = 20
                        cols_w(0) = 0
                        타이틀(1) = "번호"
                        cols_x(1) = 1
                        반복정렬(1) = "C"
                        pos(1) = 30
                        cols_w(1) = 21
                        타이틀(2) = "종류"
                        cols_x(2) = 3
                        반복정렬(2) = "C"
                        pos(2) = 40
                        cols_w(2) = 30
                        타이틀(3) = "적요"
                        cols_x(3) = 5
                        반복정렬(3) = "C"
                        pos(3) = 88
                        cols_w(3) = 40
                        타이틀(4) = "수량"
                        cols_x(4) = 7
                        반복정렬(4) = "D"
                        pos(4) = 99
                        cols_w(4) = 90
                        타이틀(5) = "단가"
                        cols_x(5) = 8
                        반복정렬(5) = "D"
                        pos(5) = 117
                        타이틀(6) = "거래금액"
                        cols_x(6) = 11
                        반복정렬(6) = "D"
                        pos(6) = 136
                        타이틀(7) = "외출잔액"
                        cols_x(7) = 16
                        반복정렬(7) = "D"
                        pos(7) = 156
                        타이틀(8) = "외입잔액"
                        cols_x(8) = 22
                        반복정렬(8) = "D"
                        pos(8) = 176
                        타이틀(9) = "외상잔액"
                        cols_x(9) = 23
                        반복정렬(9) = "D"
                        pos(9) = 196
                        ' With 잔액분리인쇄 unchecked, columns 7 and 8 are renamed, and cases 16 and 22
                        ' below print the sum of two grid columns instead of the grid column's own
                        ' value.
                        If chk잔액분리인쇄.Checked = False Then
                            타이틀(7) = "외상매출금"
                            타이틀(8) = "외상매입금"
                        End If
                        ' Only the headings change here; columns 4 and 5 still print grid columns
                        ' 7 and 8.
                        If chk품목포함.Checked = False Then
                            타이틀(4) = ""
                            타이틀(5) = "결제방법"
                        End If
                        ' Headings follow the same alignment as the data. "C" headings start at
                        ' cols_w, with the first one nudged 1 to the right; "D" headings end at
                        ' pos, found by subtracting the measured width.
                        For i = 0 To UBound(pos)
                            msg = 타이틀(i)
                            If 반복정렬(i) = "C" Then
                                str_width = base_x + mm2unit(cols_w(i))
                                If i = 0 Then
                                    str_width = str_width + mm2unit(1)
                                End If
                            Else
                                sz = e.Graphics.MeasureString(msg, font자료타이틀)
                                str_width = base_x + mm2unit(pos(i)) - sz.Width
                            End If
                            e.Graphics.DrawString(msg, font자료타이틀, brush, str_width, str_height)
                        Next
                        str_height += mm2unit(3.3)
                        str_height += mm2unit(1)
                        y1 = str_height
                        str_width = base_x
                        e.Graphics.DrawLine(pen, str_width, str_height, x2, y1)
                        str_height += mm2unit(0.5)
                        ' start_y, end_y and data_step are class-level values. data_step is one
                        ' row height, taken from FSIZE_자료.
                        start_y = str_height
                        end_y = base_y + mm2unit(h)
                        data_step = mm2unit(FSIZE_자료)
                        ' b is the whole number of rows that fit, rounded down. end_y is then reset
                        ' to exactly b rows below start_y. For example, a 100-unit area with a
                        ' 12-unit step gives 8.33, so b = 8 and end_y = start_y + 96.
                        b = CInt(Math.Floor((end_y - start_y) / data_step))
                        end_y = start_y + b * data_step
                        str_width = base_x
                        str_height = end_y
                        x2 = base_x + mm2unit(w)
                        y1 = str_height
                        ' The bottom rule is drawn at the trimmed end_y, and the footer sits just
                        ' below it.
                        e.Graphics.DrawLine(pen, str_width, str_height, x2, y1)
                        str_height += mm2unit(0.5)
                        str_width = base_x + mm2unit(1)
                        msg = g_작업환경.회사정보.상호
                        ' When valid인증키 fails, or the first three characters of 사업자번호 equal
                        ' getZero3, msg is replaced by the string from GetDecodedManSangTable.
                        ' That string is drawn twice with fontDemo and demoBrush at fixed offsets
                        ' from base_y, and is printed again in place of the company name.
                        If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                            msg = cls환경설정.GetDecodedManSangTable()
                            e.Graphics.DrawString(msg, fontDemo, demoBrush, base_x, base_y + 292.25)
                            e.Graphics.DrawString(msg, fontDemo, demoBrush, base_x, base_y + 876.75)
                        End If
                        e.Graphics.DrawString(msg, font상호, brush, str_width, str_height)
                        str_width = base_x + mm2unit(w)
                        msg = Application.ProductName + "(" + Application.ProductVersion + ")"
                        ' The "u" format ends with a Z, which Replace removes. page_no uses
                        ' thousand separators, and the whole line is right-aligned to the ruled
                        ' width.
                        msg = msg + "  " + Date.Now.ToString("u").Replace("Z", "") + "  Page: " + Format(page_no, "#,##0")
                        sz = e.Graphics.MeasureString(msg, font페이지)
                        str_width -= sz.Width
                        e.Graphics.DrawString(msg, font페이지, brush, str_width, str_height)

                        j = 0
                        x = base_x + mm2unit(1)
                        y = start_y
                        ' Recomputing b from the trimmed end_y gives the same row count, because
                        ' end_y is start_y plus b whole steps.
                        b = (end_y - start_y) / data_step
                        num = 0
                        Dim max_y As Single
                        str_height = y
                        ' j counts grid rows, not printed lines. Wrapped text makes a row taller,
                        ' so the end_y test after each row is what stops the page once wrapping
                        ' has used up the space.
                        Do While j < b
                            If v_row >= .RowCount Then
                                Exit Do
                            End If
                            y1 = str_height
                            ' max_y records the lowest line reached by any cell in this row. Every
                            ' column restarts at y1, so one wrapped cell does not push the other
                            ' cells down.
                            max_y = str_height
                            For col = 0 To UBound(pos)
                                str_height = y1
                                ' Each cell starts with the default font and brush; the cases
                                ' below change them for that cell only.
                                font_later = font자료
                                brush_later = brush
                                If 반복정렬(col) = "C" Then
                                    str_width = base_x + mm2unit(cols_w(col))
                                    ' The default wrap limit is the left edge of the next text
                                    ' column.
                                    x2 = base_x + mm2unit(cols_w(col + 1))
                                    data_width = data_step
                                    Select Case cols_x(col)
                                        Case 1
                                            msg = Trim(cls공통.checknull(.Cells(v_row, cols_x(col)).Text, "S"))
                                            If msg = "0" Then msg = ""
                                            '번호
                                            If CInt(cls공통.checknull(.Cells(v_row, 2).Text, "N")) <> 0 Then
                                                msg = msg + " (" + cls공통.checknull(.Cells(v_row, 2).Text, "N") + ")"
                                                x2 = base_x + mm2unit(cols_w(col + 2))
                                            End If
                                        Case 3
                                            If CInt(cls공통.checknull(.Cells(v_row, 2).Text, "N")) <> 0 Then
                                                msg = ""
                                            Else
                                                msg = cls공통.checknull(.Cells(v_row, cols_x(col)).Text, "S")
                                            End If
                                            ' The slip type is split part 1 of grid column 3. 입금
                                            ' uses color_내역, 출금 uses color_외출, and any other type
                                            ' keeps the default brush. 거래금액 uses the same rule in
                                            ' case 11.
                                            Select Case cls공통.getSplitValue(cls공통.checknull(.GetValue(v_row, 3), "S"), 1)
                                                Case cls전표종류.입금
                                                    brush_later = New SolidBrush(color_내역)
                                                Case cls전표종류.출금
                                                    brush_later = New SolidBrush(color_외출)
                                            End Select
                                            font_later = New Font("굴림", 2.8F, FontStyle.Regular, GraphicsUnit.Millimeter)
                                        Case 5
                                            font_later = font상품
                                            ' str_buffer is split part 0 of the 종류 grid column
                                            ' (cols_x(2) is 3). A non-empty value takes the
                                            ' slip-row branch; an empty value takes the label
                                            ' branch below.
                                            str_buffer = cls공통.getSplitValue(cls공통.checknull(.Cells(v_row, cols_x(2)).Text, "S"), 0)
                                            If str_buffer <> "" Then
                                                ' Grid column 10 is drawn in parentheses,
                                                ' right-aligned at pos(5). The 적요 wrap limit is then
                                                ' pulled in to 6 before pos(5), so the text stays
                                                ' left of it.
                                                msg = "(" + cls공통.checknull(.GetValue(v_row, 10), "S") + ")"
                                                sz = e.Graphics.MeasureString(msg, font_later)
                                                x2 = base_x + mm2unit(pos(5))
                                                line_x1 = x2 - sz.Width
                                                e.Graphics.DrawString(msg, font_later, brush_later, line_x1, str_height)
                                                x2 = base_x + mm2unit(pos(5)) - mm2unit(6)
                                                msg = Trim(cls공통.checknull(.Cells(v_row, cols_x(col)).Text, "S"))
                                                ' When items are included, a thin rule runs from the
                                                ' 번호 column to the right edge of 거래금액, just under
                                                ' the first line of the row.
                                                If chk품목포함.Checked Then
                                                    Dim pen_later As Pen
                                                    pen_later = New Pen(Color.Black, mm2unit(0.1))
                                                    line_x1 = base_x + mm2unit(cols_w(1))
                                                    line_x2 = base_x + mm2unit(pos(6))
                                                    line_y1 = str_height + mm2unit(FSIZE_자료 - 0.1)
                                                    line_y2 = line_y1
                                                    e.Graphics.DrawLine(pen_later, line_x1, line_y1, line_x2, line_y2)
                                                End If
                                            Else
                                                msg = Trim(cls공통.checknull(.Cells(v_row, cols_x(col)).Text, "S"))
                                                Select Case msg
                                                    ' Label rows get a thin rule just above the row,
                                                    ' from the 적요 start to the right edge of the last
                                                    ' column. The rule is skipped on grid row 0.
                                                    ' Carry-forward rows and 누계 also get a light gray
                                                    ' band one row tall.
                                                    Case "전월 이월잔액", "전일 이월잔액", "일계", "월계", "누계"
                                                        Dim pen_later As Pen
                                                        pen_later = New Pen(Color.Black, mm2unit(0.1))
                                                        line_x1 = base_x + mm2unit(cols_w(3))
                                                        line_x2 = base_x + mm2unit(pos(9))
                                                        line_y1 = str_height - mm2unit(0.1)
                                                        line_y2 = line_y1
                                                        If v_row <> 0 Then e.Graphics.DrawLine(pen_later, line_x1, line_y1, line_x2, line_y2)
                                                        Select Case msg
                                                            Case "전월 이월잔액", "전일 이월잔액", "누계"
                                                                line_y1 = str_height
                                                                line_y2 = str_height + data_step
                                                                Dim specialBrush As New SolidBrush(Color.FromArgb(240, 240, 240))
                                                                Dim rect As RectangleF = New RectangleF(line_x1, line_y1, line_x2 - line_x1, line_y2 - line_y1)
                                                                e.Graphics.FillRectangle(specialBrush, rect)
                                                        End Select
                                                    Case Else
                                                        ' When grid column 27 is "7" and column 5 begins
                                                        ' with "(외상", a gray band runs from the text start
                                                        ' to the right edge. Any value other than "7" moves
                                                        ' the text start to cols_w(1), because col is 3
                                                        ' here, so the text begins under 번호.
                                                        If cls공통.checknull(.Cells(v_row, 27).Text, "S") = "7" Then
                                                            line_x1 = str_width
                                                            line_x2 = base_x + mm2unit(pos(9))
                                                            line_y1 = str_height
                                                            line_y2 = str_height + data_step
                                                            Dim specialBrush As New SolidBrush(Color.FromArgb(240, 240, 240))
                                                            Dim rect As RectangleF = New RectangleF(line_x1, line_y1, line_x2 - line_x1, line_y2 - line_y1)
                                                            If Mid(cls공통.checknull(.Cells(v_row, 5).Text, "S"), 1, 3) = "(외상" Then
                                                                e.Graphics.FillRectangle(specialBrush, rect)
                                                            End If
                                                        Else
                                                            str_width = base_x + mm2unit(cols_w(col - 2))
                                                        End If
                                                End Select
                                                ' Carry-forward labels print in color_특별, and 적요
                                                ' lines wrap one data_step apart.
                                                If Mid(msg, 1, 2) = "전월" Or Mid(msg, 1, 2) = "전일" Then
                                                    brush_later = New SolidBrush(color_특별)
                                                End If
                                                font_later = font상품
                                                data_width = data_step
                                            End If
                                        Case Else
                                            msg = Trim(cls공통.checknull(.Cells(v_row, cols_x(col)).Text, "S"))
                                    End Select
                                    ' Only split part 0 of the text is printed.
                                    msg = cls공통.getSplitValue(msg, 0)
                                    ' The wrap loop draws full-width segments and then moves down.
                                    ' For example, if ten characters fit and the text has 25, two
                                    ' passes draw 10 characters each. The last 5 are left in msg
                                    ' and drawn by the DrawString after the Select, on the third
                                    ' line.
                                    Do
                                        sz = e.Graphics.MeasureString(msg, font_later)
                                        str_addon = ""
                                        If sz.Width > x2 - str_width Then
                                            ' The prefix grows one character at a time until it is
                                            ' too wide. Then msg keeps the first i-1 characters
                                            ' and str_addon takes the rest. This loop reuses i,
                                            ' which the heading loop no longer needs.
                                            For i = 1 To msg.Length
                                                str_addon = str_addon + Mid(msg, i, 1)
                                                sz = e.Graphics.MeasureString(str_addon, font_later)
                                                If sz.Width > x2 - str_width Then
                                                    str_addon = Mid(msg, i)
                                                    msg = Mid(msg, 1, i - 1)
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        ' When nothing was split off, the remaining text is left
                                        ' for the final DrawString after the Select. That call
                                        ' draws the last or only line of the cell.
                                        If str_addon = "" Then Exit Do
                                        e.Graphics.DrawString(msg, font_later, brush_later, str_width, str_height)
                                        msg = str_addon
                                        str_height += data_width
                                    Loop
                                Else
                                    ' Numeric cells start from format_internal of the grid value.
                                    ' The cases below choose a different source, a colour, or
                                    ' blank the value.
                                    msg = cls작업환경.format_internal(cls공통.checknull(.Cells(v_row, cols_x(col)).Text, "D"))
                                    Select Case cols_x(col)
                                        Case 11
                                            Select Case cls공통.getSplitValue(cls공통.checknull(.GetValue(v_row, 3), "S"), 1)
                                                Case cls전표종류.입금
                                                    brush_later = New SolidBrush(color_내역)
                                                Case cls전표종류.출금
                                                    brush_later = New SolidBrush(color_외출)
                                            End Select
                                            ' For non-label rows, 거래금액 comes from grid column 9
                                            ' when column 27 is "3", and from column 11 otherwise.
                                            ' Label rows keep the column 11 value, and a "0"
                                            ' result prints blank.
                                            Select Case cls공통.checknull(.GetValue(v_row, 5), "S")
                                                Case "전월 이월잔액", "전일 이월잔액", "일계", "월계", "누계"
                                                Case Else
                                                    If cls공통.checknull(.Cells(v_row, 27).Text, "S") = "3" Then
                                                        msg = cls작업환경.format_internal(cls공통.checknull(.Cells(v_row, 9).Text, "D"))
                                                    Else
                                                        msg = cls작업환경.format_internal(cls공통.checknull(.Cells(v_row, 11).Text, "D"))
                                                    End If
                                            End Select
                                            If msg = "0" Then msg = ""
                                        Case 16
                                            '외출잔액
                                            If chk잔액분리인쇄.Checked = False Then
                                                ' The printed value is grid 14 plus grid 20; for
                                                ' example, 1000 and -300 print as
                                                ' format_internal(700). A positive value uses
                                                ' color_내역, a negative value uses color_외출, and "0"
                                                ' prints blank.
                                                msg = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(v_row, 14).Text, "D")) + CDbl(cls공통.checknull(.Cells(v_row, 20).Text, "D")))
                                                ' Carry-forward rows with an empty slip-type part
                                                ' print nothing in this column.
                                                If cls공통.getSplitValue(Trim(cls공통.checknull(.Cells(v_row, cols_x(2)).Text, "S")), 0) = "" And (Trim(.Cells(v_row, 5).Text) = "전일 이월잔액" Or Trim(.GetValue(v_row, 5)) = "전월 이월잔액") Then
                                                    msg = ""
                                                Else
                                                    If Trim(.GetValue(v_row, 5)) = "일계" Or Trim(.GetValue(v_row, 5)) = "월계" Then
                                                        ' Exit Select leaves Select Case cols_x(col). Daily
                                                        ' and monthly totals therefore keep the sum in the
                                                        ' default brush, and a zero is not blanked.
                                                        Exit Select
                                                    Else
                                                        ' For 누계, the value prints only when chk누계인쇄 is
                                                        ' checked. An unchecked chk총액인쇄 sets bFinished, so
                                                        ' this row is the last one printed and no pages
                                                        ' follow, even if grid rows remain. This happens
                                                        ' only when balances are combined.
                                                        If Trim(.GetValue(v_row, 5)) = "누계" Then
                                                            If chk누계인쇄.Checked = False Then
                                                                msg = ""
                                                            End If
                                                            If chk총액인쇄.Checked = False Then
                                                                bFinished = True
                                                            End If
                                                        End If
                                                    End If
                                                    num = cls공통.checknull(msg, "D")
                                                    If num > 0 Then
                                                        brush_later = New SolidBrush(color_내역)
                                                    ElseIf num < 0 Then
                                                        brush_later = New SolidBrush(color_외출)
                                                    End If
                                                    If msg = "0" Then msg = ""
                                                End If
                                            End If
                                        Case 22
                                            '외입잔액
                                            If chk잔액분리인쇄.Checked = False Then
                                                ' This uses the same rules as case 16, with grid 15
                                                ' plus grid 21 and the colours reversed. Here 누계
                                                ' never sets bFinished.
                                                msg = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(v_row, 15).Text, "D")) + CDbl(cls공통.checknull(.Cells(v_row, 21).Text, "D")))
                                                If cls공통.getSplitValue(Trim(cls공통.checknull(.Cells(v_row, cols_x(2)).Text, "S")), 0) = "" And (Trim(.Cells(v_row, 5).Text) = "전일 이월잔액" Or Trim(.GetValue(v_row, 5)) = "전월 이월잔액") Then
                                                    msg = ""
                                                Else
                                                    If Trim(.GetValue(v_row, 5)) = "일계" Or Trim(.GetValue(v_row, 5)) = "월계" Then
                                                        Exit Select
                                                    Else
                                                        If Trim(.GetValue(v_row, 5)) = "누계" Then
                                                            If chk누계인쇄.Checked = False Then
                                                                msg = ""
                                                            End If
                                                        End If
                                                        num = cls공통.checknull(msg, "D")
                                                        If num > 0 Then
                                                            brush_later = New SolidBrush(color_외출)
                                                        ElseIf num < 0 Then
                                                            brush_later = New SolidBrush(color_내역)
                                                        End If
                                                        If msg = "0" Then msg = ""
                                                    End If
                                                End If
                                            End If
                                        Case 23
                                            '외상잔액
                                            If Trim(.GetValue(v_row, 5)) = "전월 이월잔액" Or Trim(.GetValue(v_row, 5)) = "전일 이월잔액" Then
                                                brush_later = New SolidBrush(color_특별)
                                            Else
                                                If cls공통.checknull(.Cells(v_row, 27).Text, "S") = "7" Then
                                                    If msg = "0" Then msg = ""
                                                End If
                                            End If
                                        Case 7, 8
                                            ' Quantity and price print blank when zero.
                                            If msg = "0" Then msg = ""
                                    End Select
                                    sz = e.Graphics.MeasureString(msg, font_later)
                                    ' Numbers are right-aligned to pos(col). The "D" branch never
                                    ' wraps, so x2 is not used for wrapping here.
                                    str_width = base_x + mm2unit(pos(col)) - sz.Width
                                    x2 = base_x + mm2unit(pos(col))
                                End If
                                ' Empty text is skipped. For "C" cells this draws the last wrapped
                                ' segment at the current str_height.
                                If msg <> "" Then e.Graphics.DrawString(msg, font_later, brush_later, str_width, str_height)
                                If str_height > max_y Then max_y = str_height
                            Next
                            j += 1
                            v_row += 1
                            ' The next row starts one step below the lowest line of the tallest
                            ' cell.
                            str_height = max_y
                            str_height += data_step
                            If str_height >= end_y Then Exit Do
                            If bFinished Then Exit Do
                        Loop
                        ' Saving v_row lets the next PrintPage call, including a recursive one,
                        ' continue from this row.
                        current_row = v_row
                    End If
                    ' Printing stops when rows run out or bFinished is set. A SomePages job also
                    ' stops once page_no has reached ToPage; for example, with ToPage 4 and
                    ' page_no 4 it ends even if rows remain.
                    If v_row >= .RowCount Or bFinished Then
                        e.HasMorePages = False
                    Else
                        If v_pos_code = 2 And page_no >= v_page_to Then
                            e.HasMorePages = False
                        Else
                            e.HasMorePages = True
                        End If
                    End If
                    ' page_no increases on every call, including skipped pages and calls that laid
                    ' out nothing.
                    page_no = page_no + 1
                    ' A skipped page recurses with the same event args, so the next page is laid
                    ' out onto this physical sheet. The HasMorePages value from the deepest call
                    ' is the one the document sees. For example, with FromPage 3 and page_no 1 at
                    ' the start, pages 1 and 2 are consumed unseen and page 3 is drawn.
                    If bSkip And e.HasMorePages Then
                        e.Graphics.ResetClip()
                        pd1_PrintPage(Sender, e)
                    End If
                End With
            Catch ex As Exception
            End Try
        End With
    End Sub
#End Region
    ''' <summary>
    ''' Both preview and print return at once when the "인쇄" toolbar tool is disabled. Printing
    ''' starts only after the dialog returns OK; the preview path skips the dialog and lets
    ''' PrintPreviewDialog1 render the document.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        Try
            If ToolbarsManager.Tools("인쇄").SharedProps.Enabled = False Then
                Exit Sub
            End If
            Dim b인쇄 As Boolean = False
            With UltraPrintDocument1
                .DocumentName = ScreenId
                ' The configured printer name is applied only when valid프린터명 accepts it; otherwise
                ' the document keeps its current printer.
                If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then
                    .PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명
                End If
                With .DefaultPageSettings
                    .Landscape = False
                    ' The page colour follows what the printer supports. PrintPage reads it
                    ' through e.PageSettings.Color to choose black or coloured highlights.
                    .Color = .PrinterSettings.SupportsColor
                End With
                If b미리보기 = False Then
                    With PrintDialog1
                        ' AllowSomePages lets the user enter From and To pages, which yields the
                        ' SomePages range that PrintPage tests as 2.
                        .AllowSomePages = True
                        .Document = UltraPrintDocument1
                        If .ShowDialog() = DialogResult.OK Then
                            b인쇄 = True
                        End If
                    End With
                End If

                If b인쇄 Then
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

            Exit Sub
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process닫기()
        Me.Close()
    End Sub

    Private Sub frm5310_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Each activation resets 화면보호기_시작시간 to now. Only the first activation runs process검색, and
        ' m_bFirstRun is cleared before the call so the search does not repeat.
        g_작업환경.화면보호기_시작시간 = Now
        If m_bFirstRun Then
            m_bFirstRun = False
            Call process검색()
        End If
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frm5310_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Keeping m_bDoEvents False while initForms runs makes the guarded handlers ignore
            ' events raised during setup. A failed init or an exception sets m_b오류발생 and closes
            ' the form.
            m_bDoEvents = False
            If initForms() = False Then
                m_b오류발생 = True
                Close()
                Exit Sub
            End If
            m_bDoEvents = True
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Close()
        End Try
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        process검색()
    End Sub

    ' 엔터키: 거래처를 검색하여 선택한 거래처의 원장을 조회기간 그대로 다시 표시한다.
    Private Sub ed거래처명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed거래처명.KeyDown
        If m_bDoEvents = False Or e.KeyCode <> Keys.Enter Then Exit Sub
        Dim frm As New CustomerSearchForm("")
        frm.m_strCallerID = getScrId(ScreenId)
        ' The search form receives the caller id and split part 0 of the current customer text as
        ' its starting name.
        frm.m_str거래처명 = getSplitValue(Trim(ed거래처명.Text), 0)
        frm.ShowDialog()
        If frm.m_bSelected Then
            m_str거래처코드 = frm.m_str거래처코드
            ' The date pickers are copied into the fields before reloading. With AndAlso,
            ' display잔액 runs only when initDialogItems returns True, and process검색 runs only when
            ' both do.
            m_dt시작일자 = dt시작일자.Value
            m_dt종료일자 = dt종료일자.Value
            If initDialogItems() AndAlso display잔액() Then process검색()
        End If
        ' The search form is disposed whether or not a customer was selected.
        frm.Dispose()
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        Select Case e.Tool.Key
            Case "전표조회" : process전표조회()
            Case "전표수정" : process전표수정()
            Case "수정전전표" : process수정전전표조회()
            Case "계산서발행내역" : process계산서발행내역()
            Case "엑셀파일로저장" : process엑셀파일로저장()
            Case "미리보기" : process인쇄(True)
            Case "인쇄" : process인쇄(False)
            Case "닫기" : process닫기()
            Case Else
                ' Any tool key not listed above goes to open거래처관련화면, together with split part 1 of
                ' the customer text and the current date range.
                clsMenuKey.open거래처관련화면(e.Tool.Key, ScreenId, getSplitValue(Trim(ed거래처명.Text), 1), dt시작일자.Value, dt종료일자.Value)
        End Select
    End Sub
End Class
