Option Explicit On

Imports System.IO
Imports FarPoint.Win.Spread

Partial Public Class TradeStatementPrintForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one physical sheet holding two copies of the slip, the supplier copy (page_col 1) and
    ''' the receiver copy (page_col 2). Each copy prints items from m_nCurrentRow until the sheet
    ''' rows run out or the item area is full. The handler leaves m_nCurrentRow and page_no advanced
    ''' for the next PrintPage call.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '----------------------------
        'PrintDocument의 PrintPage 이벤트 핸들러
        '----------------------------
        Dim x0q, y_margin, x5, x6 As Single
        ' type_font and hsp are set in each branch of the party-row Select blocks and read only by
        ' the wrap loop that follows. When a setting matches no Case, buf stays empty and that
        ' loop is skipped, so a font or step left over from an earlier row is never used.
        Dim type_font As Font
        ' hw is reused as the width of whatever is laid out next: a wrap limit for text blocks, a
        ' column width in the item and totals rows. It always goes through mm2unit before use, so
        ' it holds the unconverted figure. fEndY is compared with fStartY to end the item area,
        ' y20 anchors B7W rows below the representative, and px and py are the drawing cursor.
        Dim hsp, fEndY, hw, y20, px, py As Single
        Dim font공급자 As Font
        ' hsp공급자 is the line step for the first company slot. It is 4 with the company name on NOM
        ' layouts and 5 with the business number on B6 and B7W.
        Dim hsp공급자 As Integer

        ' Painting the whole page white first gives both copies a blank surface; every later
        ' element is drawn on top of it, so nothing from a previous PrintPage call can show
        ' through.
        e.Graphics.Clear(Color.White)

        ' Both flags start True further down and are cleared after their first use on this sheet.
        ' That is how the two passes of the copy loop share work instead of repeating it.
        Dim b합계누적, b하단설정 As Boolean
        Dim pen청색 As Pen
        Dim y_title, y_head, y_body_bottom, y_table_bottom As Single
        Dim next_y As Single
        Dim bNextPage As Boolean
        Dim clr청색 As Color
        Dim brush문자 As SolidBrush
        Dim clr적색 As Color
        Dim fStartY As Single
        Dim idx_row, page_col As Integer
        Dim x1, x2, y1, y2, x8, y9 As Single
        Dim pen보통선 As Pen
        Dim f_left_margin, f_top_margin As Single
        Dim pen적색 As Pen
        Dim bill_row As Integer
        Dim type_size As SizeF
        ' 여백사이즈 is the gap added after most text blocks. It also enters the y9 and fEndY
        ' arithmetic and the NOM footer offsets, so changing it moves the item limit, the bottom
        ' rules and the block spacing together.
        Dim 여백사이즈 As Single = 1
        ' In every wrap loop, fix_buf holds the part being drawn and Next_buf the remainder. buf
        ' is the general text under construction. str공급자_상호 keeps the company name, or the demo
        ' text, for the stamp file name and for the second company slot on B6 and B7W.
        Dim fix_buf, Next_buf, buf, str공급자_상호, m전표종류 As String
        Dim buf1, buf2 As String
        ' The "u" pattern writes the local time as is, followed by a Z, and the Z is removed.
        Dim str출력일시 As String = DateTime.Now.ToString("u").Replace("Z", "")
        ' bNextPage becomes True only inside the item loop, when a page break is taken. It then
        ' decides the continuation wording, which totals are printed and the value of
        ' e.HasMorePages at the end.
        bNextPage = False
        ' bill_row is the sheet row cursor. Each copy reloads it from m_nCurrentRow, and the value
        ' the last pass leaves becomes m_nCurrentRow for the next sheet.
        bill_row = 0
        ' brush문자 draws the NOM copy labels, the NOM1 title, the table headings and the totals
        ' labels. Data text uses Brushes.Black, so on NOM1 only the form parts change colour per
        ' copy.
        brush문자 = New SolidBrush(Color.Black)
        Dim penBold As Pen
        ' The three pen widths, 0.3, 0.6 and 0.8 before conversion, serve as thin column dividers,
        ' normal rules, and the bold outer edges of the NOM1 table and title box. On NOM1 their
        ' colours are rewritten for each copy.
        Dim pen검은실선 As New Pen(Color.Black, mm2unit(0.3))
        pen보통선 = New Pen(Color.Black, mm2unit(0.6))
        penBold = New Pen(Color.Black, mm2unit(0.8))

        ' *** 칼라인쇄일 경우...
        e.PageSettings.Color = e.PageSettings.PrinterSettings.SupportsColor
        ' PageSettings.Color follows the printer's colour support. When it is False, every red and
        ' blue element below is drawn in black.
        clr적색 = Color.Red
        clr청색 = Color.Blue
        If Not e.PageSettings.Color Then
            clr적색 = Color.Black
            clr청색 = Color.Black
        End If
        ' pen적색 and pen청색 keep their colour for both copies, unlike the other pens. With colour
        ' on, the NOM1 party boxes therefore print blue on the left and red on the right on every
        ' copy.
        pen적색 = New Pen(clr적색, mm2unit(0.8))   '인쇄 테두리
        pen청색 = New Pen(clr청색, mm2unit(0.8))   '인쇄 테두리
        ' For NOM layouts x8 - f_left_margin = 132 - 17 = 115, the width of the lower rules.
        ' f_top_margin is where items start and y9 is where the totals block starts, both in the
        ' unconverted scale.
        f_left_margin = 17
        x8 = 132
        f_top_margin = 69
        y9 = 168
        ' b하단설정 lets the y9 and fEndY adjustment run only in the first pass that prints. b합계누적
        ' limits the growth of the item sums and the quantity total to that same pass.
        b하단설정 = True
        b합계누적 = True
        ' m전표종류 is empty only until the Select below, which assigns either the 매입 or the 매출 value
        ' in every case.
        m전표종류 = ""

        ' Item start and totals row for each layout: NOM 69 and 168, B6 61 and 125, B7W 53 and
        ' 114.
        Select Case m_nPaperKind
            ' A paper kind that matches no Case keeps the NOM values 69 and 168 set above.
            Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                f_top_margin = 69
                y9 = 168
            Case PAPER_KIND.B6
                f_top_margin = 61
                y9 = 125
            Case PAPER_KIND.B7W
                f_top_margin = 53
                y9 = 114
        End Select

        ' first_px is reused for three things. It is the page-number edge in the header, the row
        ' start in the item loop and the value column in the NOM totals.
        Dim first_px, px_right, y4 As Single
        ' The sums come from sheet text through checknull and CDbl. Their values print only on
        ' continued pages. On the last page they still decide whether the NOM supply and tax rows
        ' are filled, and on B6 and B7W without tax separation they pick the VAT label.
        Dim sum공급가액, sum부가세, sum합계 As Double
        Dim temp_color As Color
        Dim f_row_gap As Single
        Dim type_brush As Brush
        Dim value_잔액 As Double
        Dim ss_img_stamp As Bitmap
        Dim f_img_x As Double
        Dim nCol_amount, nCol_price, nCol_qty, nCol_name As Integer
        Dim amount, price, vat, qty, stock As Double
        Dim save_buf As String
        Dim line_cnt As Integer
        Dim line_rows As Single
        Dim row_y, first_py, footer_y, first_y As Single
        Dim font계속 As Font
        Dim pen_line As Pen
        Dim val공급가액, val부가세 As Double
        Dim pos_cr, pos_lf As Integer
        Dim buf_after As String
        ' 전잔액 and 후잔액 are the before and after balances for the NOM 외상잔액 block. label_w, w1 and w2
        ' are widths used to align its two amounts.
        Dim label_w, w1, w2, 전잔액, 후잔액 As Double
        Dim sheet As SheetView

        '매출,매입  판매수탁 구분
        Select Case m_cls거래명세서.전표종류
            ' These slip kinds are treated as 매입 everywhere below. That means no 님 suffix, 환출
            ' wording, swapped party blocks, the balance sign, and no receipt or payment text on
            ' NOM layouts. Every other kind is treated as 매출.
            Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁, cls전표종류.AS입고, cls전표종류.사업장입고
                ' From here on, m전표종류 holds only the 매입 or the 매출 value, so each later test needs
                ' just these two cases. Any slip kind not listed here, including a new one, prints
                ' as 매출.
                m전표종류 = cls전표종류.매입
            Case Else
                m전표종류 = cls전표종류.매출
        End Select

        ' The Try covers both copies. An exception stops drawing at the point it occurs, but the
        ' pens and brush below are still disposed and the row cursor is still saved.
        Try
            ' Sums restart on every page. On a page that continues they hold only that page's
            ' items, while the last page prints the slip totals from m_cls전표 instead.
            sum공급가액 = 0
            sum부가세 = 0
            sum합계 = 0

            ' Every leading-dot member below reads the slip held in m_cls거래명세서. m_cls전표 supplies
            ' the slip-level totals used on the last page.
            With m_cls거래명세서
                ' The two passes share state. The item sums, m_수량합계, y9, fEndY and the two flags
                ' are set by the first pass that prints and reused, not recomputed, by the next.
                For page_col = 1 To 2 ' 첫번째 줄에는 1,2열
                    Select Case m_nPaperKind
                        Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                            ' NOM copies share one top edge and are separated horizontally through
                            ' x0q below, so y_margin is the same in both passes.
                            y_margin = base_y
                        Case PAPER_KIND.B6
                            ' B6 and B7W stack their two copies vertically, 145 and 150 apart. NOM
                            ' layouts keep both copies at base_y.
                            y_margin = base_y + (page_col - 1) * mm2unit(145)
                        Case PAPER_KIND.B7W
                            y_margin = base_y + (page_col - 1) * mm2unit(150)
                    End Select
                    ' Both copies start from the same sheet row, so each prints the same items.
                    ' m_nCurrentRow moves only once, after the copy loop, to the row the last copy
                    ' reached.
                    bill_row = m_nCurrentRow

                    ' On NOM1 the first copy draws in red and the second in blue. brush문자 and the
                    ' pens are shared objects, so their colour has to be set before each copy
                    ' draws.
                    If m_nPaperKind = PAPER_KIND.NOM1 Then
                        ' NOM2, B6 and B7W skip this block, so their form text and rules stay in
                        ' the black the objects were created with.
                        Select Case page_col
                            Case 1
                                temp_color = Color.Red
                                If e.PageSettings.Color = False Then
                                    temp_color = Color.Black
                                End If
                                brush문자.Color = temp_color
                                pen검은실선.Color = temp_color
                                pen보통선.Color = temp_color
                                penBold.Color = temp_color
                            Case 2
                                temp_color = Color.Blue
                                If e.PageSettings.Color = False Then
                                    temp_color = Color.Black
                                End If
                                brush문자.Color = temp_color
                                pen검은실선.Color = temp_color
                                pen보통선.Color = temp_color
                                penBold.Color = temp_color
                        End Select
                    End If

                    ' With m_bValidPrint2 False, m_strDemoPrint is drawn on the second copy only,
                    ' in light pink, or in black when the page is not colour.
                    If Not m_bValidPrint2 Then
                        '보관용 : 공급받는자
                        buf = m_strDemoPrint
                        If page_col = 2 Then
                            ' The demo text starts at base_x, the sheet's left edge rather than
                            ' this copy's x0q, and 80 below this copy's top.
                            x1 = base_x
                            y1 = y_margin + mm2unit(80)
                            temp_color = Color.LightPink
                            If e.PageSettings.Color = False Then
                                temp_color = Color.Black
                            End If
                            e.Graphics.DrawString(buf, font만상, New SolidBrush(temp_color), x1, y1)
                        End If
                    End If

                    ' With the supplier-copy option off, only the second copy is printed. page_col
                    ' 1 then draws nothing and adds nothing to the sums.
                    If g_작업환경.거래명세서_b공급자용_출력여부 Or page_col = 2 Then

                        ' x0q is the left edge of the current copy. Every horizontal position
                        ' below is an offset from it, which lets the same drawing code serve both
                        ' copies.
                        Select Case m_nPaperKind
                            Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                x0q = base_x + mm2unit(17)
                                If g_작업환경.거래명세서_b공급자용_출력여부 Then
                                    ' NOM copies sit side by side, with the second starting 144 to
                                    ' the right. Without the supplier copy, the single copy stays
                                    ' at the first position.
                                    x0q = x0q + (page_col - 1) * mm2unit(144)
                                End If
                            Case PAPER_KIND.B6
                                ' B6 and B7W copies share one x0q and differ only through
                                ' y_margin. Only the NOM case uses page_col for the horizontal
                                ' position.
                                x0q = base_x + mm2unit(9)
                            Case PAPER_KIND.B7W
                                x0q = base_x + mm2unit(6)
                        End Select
                        Select Case m_nPaperKind
                            Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                ' px starts at the right edge used for the page number, which is
                                ' 119, 188 or 191 right of x0q. B7W also drops the page number 14
                                ' below the copy top.
                                px = x0q + mm2unit(119)
                                py = y_margin
                            Case PAPER_KIND.B6
                                px = x0q + mm2unit(188)
                                py = y_margin
                            Case PAPER_KIND.B7W
                                px = x0q + mm2unit(191)
                                py = y_margin + mm2unit(14)
                        End Select

                        ' first_px keeps that right edge. On NOM layouts the copy label further
                        ' down is right-aligned against it.
                        first_px = px

                        ' The page number is right-aligned at px, and px_right then serves as the
                        ' limit for the header line.
                        buf = "페이지: " & Format(page_no, "#,##0")
                        ' Right-alignment example: if "페이지: 2" measures 12 wide, it is drawn from
                        ' px - 12, so its right end lands on first_px.
                        type_size = e.Graphics.MeasureString(buf, font출력일시)
                        px_right = px - type_size.Width
                        e.Graphics.DrawString(buf, font출력일시, Brushes.Black, px_right, py)
                        ' The header line starts back at the copy's top-left corner.
                        px = x0q
                        py = y_margin

                        ' The header line holds product name and version, the optional print time,
                        ' the order number, and then date, slip number and kind. The order number
                        ' is dropped when the line would reach the page number.
                        buf = Application.ProductName & "(" & Application.ProductVersion & ") "
                        ' The print time is the str출력일시 value taken once at the top of the
                        ' handler, so both copies show the same time.
                        If g_작업환경.거래명세서_b출력일시_표시여부 Then
                            buf = buf & str출력일시
                        End If
                        ' buf1 keeps the product, version and optional time without the order
                        ' number. The fallback below can then rebuild the line with everything
                        ' except the order number.
                        buf1 = buf

                        If .주문번호 <> "" Then
                            buf = buf & ", " & .주문번호
                        End If
                        ' buf2 holds the slip date, the slip number and the kind name from
                        ' get전표종류명, in that order, inside one pair of parentheses.
                        buf2 = "(" & .거래일자 & ", " & .전표번호 & ", " & cls전표.get전표종류명(.전표종류) & ")"
                        buf = buf & ", " & buf2

                        ' px is still x0q here, so the test compares the full line's right end
                        ' with the left end of the page number drawn above.
                        type_size = e.Graphics.MeasureString(buf, font상단주석)
                        If px + type_size.Width >= px_right Then
                            buf = buf1 & ", " & buf2
                        End If
                        Select Case m_nPaperKind
                            Case PAPER_KIND.B7W
                                ' B7W right-aligns the header line at 197.
                                type_size = e.Graphics.MeasureString(buf, font출력일시)
                                px = x0q + mm2unit(197) - type_size.Width
                        End Select
                        e.Graphics.DrawString(buf, font출력일시, Brushes.Black, px, py)

                        ' On NOM layouts the top note goes 2.5 plus one margin below the header
                        ' line. B6 overrides this with a fixed 16 below the copy top.
                        py = py + mm2unit(2.5)
                        py = py + mm2unit(여백사이즈)

                        ' On NOM and B6 the note starts at x0q, because px was reset there before
                        ' the header. Only B7W right-aligns it.
                        Select Case m_nPaperKind
                            Case PAPER_KIND.B6
                                py = y_margin + mm2unit(16)
                            Case PAPER_KIND.B7W
                                py = py + mm2unit(0)
                                type_size = e.Graphics.MeasureString(g_작업환경.거래명세서_상단_주석, font상단주석)
                                px = x0q + mm2unit(197) - type_size.Width
                        End Select
                        e.Graphics.DrawString(g_작업환경.거래명세서_상단_주석, font상단주석, Brushes.Black, px, py)

                        ' The slip-kind label row sits 15 below the copy top on NOM layouts, 10 on
                        ' B6 and 8 on B7W.
                        Select Case m_nPaperKind
                            Case PAPER_KIND.B6
                                py = y_margin + mm2unit(10)
                            Case PAPER_KIND.B7W
                                py = y_margin + mm2unit(8)
                                px = x0q + mm2unit(85)
                            Case Else
                                py = y_margin + mm2unit(15)
                        End Select

                        px = x0q
                        ' A negative 합계금액 adds 환출 to the label for 매입 and 환입 for 매출.
                        If m전표종류 = cls전표종류.매입 Then
                            ' A zero total counts as non-negative and gets the plain label.
                            If .합계금액 >= 0 Then
                                buf = "(" & cls전표.get전표종류명(.전표종류) & ")"
                            Else
                                buf = "(" & cls전표.get전표종류명(.전표종류) & " 환출)"
                            End If
                            e.Graphics.DrawString(buf, font전표종류, Brushes.Black, px, py)
                        Else
                            If .합계금액 >= 0 Then
                                buf = "(" & cls전표.get전표종류명(.전표종류) & ")"
                            Else
                                buf = "(" & cls전표.get전표종류명(.전표종류) & " 환입)"
                            End If
                            e.Graphics.DrawString(buf, font전표종류, Brushes.Black, px, py)
                        End If
                        ' NOM layouts label the copy in the top right, right-aligned at first_px
                        ' and 6 below the copy top. B6 and B7W print no such label.
                        Select Case m_nPaperKind
                            Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                px = first_px
                                py = y_margin + mm2unit(6)
                                buf = ""
                                Select Case page_col
                                    Case 1
                                        ' NOM2 leaves the first copy unlabelled.
                                        If m_nPaperKind = PAPER_KIND.NOM1 Then
                                            buf = "(공급자 보관용)"
                                        End If
                                    Case 2
                                        ' The second copy takes its label from the 공급받는자용 setting,
                                        ' always on NOM1 and on NOM2 only with the form-label
                                        ' option. A setting that is blank after Trim prints
                                        ' nothing, and parentheses are added only around a
                                        ' non-empty label.
                                        If m_nPaperKind = PAPER_KIND.NOM1 Or g_작업환경.거래명세서_b양식지레이블_출력여부 Then
                                            buf = Trim(g_작업환경.거래명세서_공급받는자용)
                                            If buf <> "" Then
                                                buf = "(" & buf & ")"
                                            End If
                                        End If
                                End Select
                                If buf <> "" Then
                                    type_size = e.Graphics.MeasureString(buf, font상품제목)
                                    e.Graphics.DrawString(buf, font상품제목, brush문자, px - type_size.Width, py)
                                End If
                        End Select

                        ' NOM-1 형식인 경우 거래명세서 제목과 테두리
                        If m_nPaperKind = PAPER_KIND.NOM1 Then
                            ' The title sits in a 49-wide slot that starts 34 right of x0q and 13
                            ' below the copy top. x2 centres it: x1 plus half of the slot width
                            ' minus the text width, so narrower text starts further right.
                            x1 = x0q + mm2unit(34)
                            y1 = y_margin + mm2unit(13)
                            hw = 49
                            buf = "거 래 명 세 서"
                            type_size = e.Graphics.MeasureString(buf, font제목)
                            x2 = x1 + (mm2unit(hw) - type_size.Width) / 2
                            ' y2, 7 below y1, is the bottom edge of the box drawn around the
                            ' title.
                            y2 = y1 + mm2unit(7)
                            e.Graphics.DrawString(buf, font제목, brush문자, x2, y1)

                            ' 거래명세서 제목 주변에 사각형을 그린다
                            e.Graphics.DrawLine(penBold, x2 - mm2unit(2.4), y1 - mm2unit(0.5), x2 + type_size.Width + mm2unit(2.4), y1 - mm2unit(0.5))
                            ' The same half-pen overhang closes the corners of the title box.
                            e.Graphics.DrawLine(penBold, x2 - mm2unit(2), y1 - mm2unit(0.9), x2 - mm2unit(2), y2 - mm2unit(0.4))
                            e.Graphics.DrawLine(penBold, x2 - mm2unit(2.4), y2, x2 + type_size.Width + mm2unit(2.4), y2)
                            e.Graphics.DrawLine(penBold, x2 + type_size.Width + mm2unit(2), y1 - mm2unit(0.9), x2 + type_size.Width + mm2unit(2), y2 - mm2unit(0.4))
                        End If

                        ' px returns to x0q before the date row. NOM and B6 draw from there, while
                        ' B7W moves it to 140.
                        px = x0q

                        ' 거래일자
                        Select Case m_nPaperKind
                            ' NOM prints the date 24 below the copy top. The slip number follows
                            ' after a comma when that option is on.
                            Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                py = y_margin + mm2unit(24)
                                buf = .거래일자
                                If g_작업환경.거래명세서_b전표번호표시여부 Then
                                    buf = buf & ", " & .전표번호
                                End If
                                e.Graphics.DrawString(buf, font거래일자, Brushes.Black, px, py)
                            Case PAPER_KIND.B6
                                py = y_margin + mm2unit(20)
                                ' B6 cuts 거래일자 by position into characters 1-4, 6-7 and 9-10 and
                                ' draws them 0, 15 and 25 right of x0q. The stored text therefore
                                ' has to keep its separators at positions 5 and 8 for the pieces
                                ' to land in their places.
                                buf = Mid(.거래일자, 1, 4)
                                e.Graphics.DrawString(buf, font거래일자, Brushes.Black, px, py)
                                buf = Mid(.거래일자, 6, 2)
                                e.Graphics.DrawString(buf, font거래일자, Brushes.Black, px + mm2unit(15), py)
                                buf = Mid(.거래일자, 9, 2)
                                e.Graphics.DrawString(buf, font거래일자, Brushes.Black, px + mm2unit(25), py)
                                If g_작업환경.거래명세서_b전표번호표시여부 Then
                                    ' On B6 the slip number has its own place, 156 right of x0q on
                                    ' the date row.
                                    px = x0q + mm2unit(156)
                                    buf = .전표번호
                                    e.Graphics.DrawString(buf, font거래일자, Brushes.Black, px, py)
                                End If
                            Case PAPER_KIND.B7W
                                py = y_margin + mm2unit(13)
                                px = x0q + mm2unit(140)
                                buf = .거래일자
                                If g_작업환경.거래명세서_b전표번호표시여부 Then
                                    buf = buf & ", " & .전표번호
                                End If
                                e.Graphics.DrawString(buf, font거래일자, Brushes.Black, px, py)
                        End Select

                        ' 거래처
                        Select Case m_nPaperKind
                            ' Party rows start 29 below the copy top on NOM, 26 on B6 and 20 on
                            ' B7W. The second block starts 59, 104 or 114 right of x0q, and the
                            ' swap below only decides which party goes where.
                            Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                px = x0q
                                py = y_margin + mm2unit(29)
                                ' For 매입 the counterparty block takes the right-hand position and
                                ' the company block the left. B6 and B7W swap only when the
                                ' company-name output option is also on.
                                If m전표종류 = cls전표종류.매입 Then
                                    x5 = x0q + mm2unit(59)
                                    x6 = px
                                Else
                                    x5 = px
                                    x6 = x0q + mm2unit(59)
                                End If
                            Case PAPER_KIND.B6
                                px = x0q + mm2unit(12)
                                py = y_margin + mm2unit(26)
                                If m전표종류 = cls전표종류.매입 And g_작업환경.거래명세서_b공급자상호_출력여부 Then
                                    x5 = x0q + mm2unit(104)
                                    x6 = px
                                Else
                                    x5 = px
                                    x6 = x0q + mm2unit(104)
                                End If
                            Case PAPER_KIND.B7W
                                px = x0q + mm2unit(25)
                                py = y_margin + mm2unit(20)
                                If m전표종류 = cls전표종류.매입 And g_작업환경.거래명세서_b공급자상호_출력여부 Then
                                    x5 = x0q + mm2unit(114)
                                    x6 = px
                                Else
                                    x5 = px
                                    x6 = x0q + mm2unit(114)
                                End If
                        End Select

                        '-------------------------
                        ' 공급받는자 1행
                        '-------------------------
                        px = x5
                        ' y4 records the top of the party rows. The company block, the NOM "(공급자)"
                        ' label, the B7W amount rows and the stamp are all placed from it, so it
                        ' has to be taken before the counterparty rows move py.
                        y4 = py
                        ' buf starts empty, so a 공급받는자_1행 value that matches no Case prints
                        ' nothing on this row and adds no margin.
                        buf = ""
                        Select Case m_nPaperKind
                            Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                ' Counterparty text wraps at 58 on NOM, 80 on B6 and 72 on B7W.
                                hw = 58
                                Select Case g_작업환경.거래명세서_공급받는자_1행
                                    Case "사업자번호"
                                        ' A business number without a hyphen is split 3-2-rest, so
                                        ' "1234567890" prints as "123-45-67890". Values with any
                                        ' hyphen print as stored.
                                        If InStr(.사업자번호, "-") = 0 Then
                                            buf = Mid(.사업자번호, 1, 3) & "-" & Mid(.사업자번호, 4, 2) & "-" & Mid(.사업자번호, 6)
                                        Else
                                            buf = .사업자번호
                                        End If
                                        type_font = font전화팩스
                                        ' The business-number line steps 3 per line, while the
                                        ' name choices step 4.
                                        hsp = 3
                                    Case "상호"
                                        buf = Trim(.상호)
                                        ' A blank 상호 falls back to 거래처명, and the 거래처명 case falls
                                        ' back the other way.
                                        If buf = "" And Trim(.거래처명) <> "" Then
                                            buf = Trim(.거래처명)
                                        End If
                                        ' The 님 suffix is added only on 매출 slips, and only when a
                                        ' name is present.
                                        If Trim(buf) <> "" And m전표종류 = cls전표종류.매출 Then
                                            buf = buf & " " & g_작업환경.거래명세서_거래처명_님
                                        End If
                                        type_font = font상호
                                        hsp = 4
                                    Case "거래처명"
                                        buf = Trim(.거래처명)
                                        If buf = "" And Trim(.상호) <> "" Then
                                            buf = Trim(.상호)
                                        End If
                                        If Trim(buf) <> "" And m전표종류 = cls전표종류.매출 Then
                                            buf = buf & " " & g_작업환경.거래명세서_거래처명_님
                                        End If
                                        type_font = font상호
                                        hsp = 4
                                End Select
                            Case PAPER_KIND.B6
                                hw = 80
                                ' B6 and B7W ignore the 1행 setting. They always print 상호, falling
                                ' back to 거래처명, and never add the 님 suffix, even on 매출.
                                buf = Trim(.상호)
                                If buf = "" And Trim(.거래처명) <> "" Then
                                    buf = Trim(.거래처명)
                                End If
                                type_font = font상호
                                hsp = 4
                            Case PAPER_KIND.B7W
                                hw = 72
                                buf = Trim(.상호)
                                If buf = "" And Trim(.거래처명) <> "" Then
                                    buf = Trim(.거래처명)
                                End If
                                type_font = font상호
                                hsp = 4
                        End Select
                        ' After Trim, a name made only of spaces counts as empty. It is then
                        ' neither replaced by the demo text nor drawn.
                        buf = Trim(buf)
                        ' When m_bValidPrint is False, every non-empty field from here on is
                        ' replaced by m_strDemoPrint. Empty fields stay empty.
                        If buf <> "" And Not m_bValidPrint Then
                            buf = m_strDemoPrint
                        End If
                        If buf <> "" Then
                            ' Each drawn line moves py down by hsp, so a wrapped name pushes every
                            ' row below it down. A blank buf skips the block and adds no margin.
                            While True
                                ' Worked case: a string 2.5 widths long takes three passes, two
                                ' through the wrap branch and the last through Else, so py ends 3
                                ' × hsp lower than it started.
                                type_size = e.Graphics.MeasureString(buf, type_font)
                                ' This wraps buf to width hw. The For always leaves through Exit
                                ' For, because the whole string was already measured wider than
                                ' hw, so idx_row - 1 is the longest prefix that fits. Example: if
                                ' 20 characters fit and the 21st overflows, idx_row is 21 at exit,
                                ' 20 characters are drawn and the next line starts at character
                                ' 21.
                                If type_size.Width > mm2unit(hw) Then
                                    For idx_row = 1 To buf.Length
                                        fix_buf = Mid(buf, 1, idx_row)
                                        type_size = e.Graphics.MeasureString(fix_buf, type_font)
                                        If type_size.Width > mm2unit(hw) Then Exit For
                                    Next
                                    idx_row = idx_row - 1
                                    fix_buf = Mid(buf, 1, idx_row)
                                    Next_buf = Mid(buf, idx_row + 1)
                                    e.Graphics.DrawString(fix_buf, type_font, Brushes.Black, px, py)
                                    py = py + mm2unit(hsp)
                                    buf = Next_buf
                                Else
                                    e.Graphics.DrawString(buf, type_font, Brushes.Black, px, py)
                                    py = py + mm2unit(hsp)
                                    Exit While
                                End If
                            End While

                            ' The margin is added once after the whole block, however many lines
                            ' it took.
                            py = py + mm2unit(여백사이즈)
                        End If

                        ' Rows 2 to 4 and the address exist only on NOM layouts. B6 and B7W use
                        ' this space for the total, the paid and credit amounts, and the balances.
                        Select Case m_nPaperKind
                            Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                '------------------
                                ' 공급받는자 2행
                                '------------------
                                hw = 58
                                buf = ""
                                ' The 2행 choices mirror 1행, except that 사업자번호 is not offered and
                                ' 대표자 is. Any other value leaves buf empty and skips the row.
                                Select Case g_작업환경.거래명세서_공급받는자_2행
                                    Case "상호"
                                        buf = Trim(.상호)
                                        If buf = "" And Trim(.거래처명) <> "" Then
                                            buf = Trim(.거래처명)
                                        End If
                                        If Trim(buf) <> "" And m전표종류 = cls전표종류.매출 Then
                                            buf = buf & " " & g_작업환경.거래명세서_거래처명_님
                                        End If
                                        type_font = font상호
                                        hsp = 4
                                    Case "거래처명"
                                        buf = Trim(.거래처명)
                                        If buf = "" And Trim(.상호) <> "" Then
                                            buf = Trim(.상호)
                                        End If
                                        If Trim(buf) <> "" And m전표종류 = cls전표종류.매출 Then
                                            buf = buf & " " & g_작업환경.거래명세서_거래처명_님
                                        End If
                                        type_font = font상호
                                        hsp = 4
                                    ' When only 담당자명 is set, buf begins with three spaces, which
                                    ' the Trim below removes.
                                    Case "대표자"
                                        If .대표자 <> "" Then
                                            buf = "대표자: " & .대표자
                                        End If
                                        If .담당자명 <> "" Then
                                            buf = buf & "   담당자: " & .담당자명
                                        End If
                                        type_font = font대표자
                                        hsp = 3
                                End Select

                                buf = Trim(buf)
                                If buf <> "" And Not m_bValidPrint Then
                                    buf = m_strDemoPrint
                                End If
                                If buf <> "" Then
                                    While True
                                        type_size = e.Graphics.MeasureString(buf, type_font)
                                        If type_size.Width > mm2unit(hw) Then
                                            For idx_row = 1 To buf.Length
                                                fix_buf = Mid(buf, 1, idx_row)
                                                type_size = e.Graphics.MeasureString(fix_buf, type_font)
                                                If type_size.Width > mm2unit(hw) Then Exit For
                                            Next
                                            idx_row = idx_row - 1
                                            fix_buf = Mid(buf, 1, idx_row)
                                            Next_buf = Mid(buf, idx_row + 1)
                                            e.Graphics.DrawString(fix_buf, type_font, Brushes.Black, px, py)
                                            py = py + mm2unit(hsp)
                                            buf = Next_buf
                                        Else
                                            e.Graphics.DrawString(buf, type_font, Brushes.Black, px, py)
                                            py = py + mm2unit(hsp)
                                            Exit While
                                        End If
                                    End While

                                    py = py + mm2unit(여백사이즈)
                                End If

                                '------------------
                                ' 공급받는자 3행
                                '------------------
                                hw = 58
                                buf = ""
                                Select Case g_작업환경.거래명세서_공급받는자_3행
                                    ' This choice can produce two lines. The representative line
                                    ' is drawn here, and the phone line is then built into buf for
                                    ' the shared drawing code after the Select.
                                    Case "대표자및전화"
                                        If .대표자 <> "" Then
                                            ' The trailing two spaces plus the three before 담당자
                                            ' leave five spaces between the two names. With no
                                            ' 담당자, the Trim below drops the trailing spaces.
                                            buf = "대표자: " & .대표자 & "  "
                                        End If
                                        If .담당자명 <> "" Then
                                            buf = buf & "   담당자: " & .담당자명
                                        End If
                                        buf = Trim(buf)
                                        If buf <> "" And Not m_bValidPrint Then
                                            buf = m_strDemoPrint
                                        End If
                                        If buf <> "" Then
                                            While True
                                                type_size = e.Graphics.MeasureString(buf, font대표자)
                                                If type_size.Width > mm2unit(hw) Then
                                                    For idx_row = 1 To buf.Length
                                                        fix_buf = Mid(buf, 1, idx_row)
                                                        type_size = e.Graphics.MeasureString(fix_buf, font대표자)
                                                        If type_size.Width > mm2unit(hw) Then Exit For
                                                    Next
                                                    idx_row = idx_row - 1
                                                    fix_buf = Mid(buf, 1, idx_row)
                                                    Next_buf = Mid(buf, idx_row + 1)
                                                    e.Graphics.DrawString(fix_buf, font대표자, Brushes.Black, px, py)
                                                    ' This row, like the phone and address rows, steps a
                                                    ' fixed 3 rather than hsp.
                                                    py = py + mm2unit(3)
                                                    buf = Next_buf
                                                Else
                                                    e.Graphics.DrawString(buf, font대표자, Brushes.Black, px, py)
                                                    py = py + mm2unit(3)
                                                    Exit While
                                                End If
                                            End While

                                            ' Half a margin after the representative line keeps
                                            ' the phone line close to it.
                                            py = py + mm2unit(여백사이즈 / 2)
                                        End If
                                        ' buf is cleared so the phone line does not start with the
                                        ' representative text already drawn above.
                                        buf = ""
                                        ' 긴급전화 takes precedence over 전화. The fax number is
                                        ' appended in either case.
                                        If .전화 <> "" Or .긴급전화 <> "" Then
                                            If .긴급전화 <> "" Then
                                                ' Example: with 긴급전화 and 팩스 both set, the line reads
                                                ' "T.<긴급전화> F.<팩스>". With no fax, the trailing space
                                                ' is left for the Trim after the Select.
                                                buf = "T." & .긴급전화 & " "
                                            Else
                                                buf = "T." & .전화 & " "
                                            End If
                                        End If
                                        If .팩스 <> "" Then
                                            buf = buf & "F." & .팩스
                                        End If
                                    ' The 전화 choice builds only the phone line. Any other 3행 value
                                    ' leaves buf empty, so the row is skipped.
                                    Case "전화"
                                        If .전화 <> "" Or .긴급전화 <> "" Then
                                            If .긴급전화 <> "" Then
                                                buf = "T." & .긴급전화 & " "
                                            Else
                                                buf = "T." & .전화 & " "
                                            End If
                                        End If
                                        If .팩스 <> "" Then
                                            buf = buf & "F." & .팩스
                                        End If
                                End Select

                                buf = Trim(buf)
                                If buf <> "" And Not m_bValidPrint Then
                                    buf = m_strDemoPrint
                                End If
                                If buf <> "" Then
                                    While True
                                        type_size = e.Graphics.MeasureString(buf, font거래처전화)
                                        If type_size.Width > mm2unit(hw) Then
                                            For idx_row = 1 To buf.Length
                                                fix_buf = Mid(buf, 1, idx_row)
                                                type_size = e.Graphics.MeasureString(fix_buf, font거래처전화)
                                                If type_size.Width > mm2unit(hw) Then Exit For
                                            Next
                                            idx_row = idx_row - 1
                                            fix_buf = Mid(buf, 1, idx_row)
                                            Next_buf = Mid(buf, idx_row + 1)
                                            e.Graphics.DrawString(fix_buf, font거래처전화, Brushes.Black, px, py)
                                            py = py + mm2unit(3)
                                            buf = Next_buf
                                        Else
                                            e.Graphics.DrawString(buf, font거래처전화, Brushes.Black, px, py)
                                            py = py + mm2unit(3)
                                            Exit While
                                        End If
                                    End While

                                    py = py + mm2unit(여백사이즈 / 2)
                                End If

                                '------------------
                                '거래처주소
                                '------------------
                                hw = 58
                                ' Only the 주소 setting prints the address. Any other value gives an
                                ' empty buf.
                                Select Case g_작업환경.거래명세서_공급받는자_4행
                                    Case "주소"
                                        buf = .주소
                                    Case Else
                                        buf = ""
                                End Select
                                ' This address row is replaced by m_strDemoPrint even when it is
                                ' empty, unlike the rows above, so it is always drawn.
                                If Not m_bValidPrint Then
                                    buf = m_strDemoPrint
                                End If

                                ' An empty buf is never wrapped and goes through the Else branch.
                                ' py therefore still moves down 3 even when nothing shows.
                                While True
                                    type_size = e.Graphics.MeasureString(buf, font거래처주소)
                                    If type_size.Width > mm2unit(hw) Then
                                        For idx_row = 1 To buf.Length
                                            fix_buf = Mid(buf, 1, idx_row)
                                            type_size = e.Graphics.MeasureString(fix_buf, font거래처주소)
                                            If type_size.Width > mm2unit(hw) Then Exit For
                                        Next
                                        idx_row = idx_row - 1
                                        fix_buf = Mid(buf, 1, idx_row)
                                        Next_buf = Mid(buf, idx_row + 1)
                                        e.Graphics.DrawString(fix_buf, font거래처주소, Brushes.Black, px, py)
                                        py = py + mm2unit(3)
                                        buf = Next_buf
                                    Else
                                        e.Graphics.DrawString(buf, font거래처주소, Brushes.Black, px, py)
                                        py = py + mm2unit(3)
                                        Exit While
                                    End If
                                End While

                            Case PAPER_KIND.B6
                                '************금액수량***********
                                py = py + mm2unit(1)
                                hw = 67

                                ' Only the first page shows the total. Later pages show a
                                ' continuation note in clr청색 instead.
                                If page_no = 1 Then
                                    ' The total is right-aligned at px + 67, which is 79 right of
                                    ' x0q.
                                    buf = "일금 " & cls작업환경.format_internal(.합계금액)
                                    type_font = font합계금액
                                    type_brush = Brushes.Black
                                Else
                                    buf = "*** 이전 페이지에서 계속 ***"
                                    ' The continuation font is 4 millimetres high and bold, set
                                    ' with GraphicsUnit.Millimeter.
                                    type_font = New Font("굴림", 4, FontStyle.Bold, GraphicsUnit.Millimeter)
                                    type_brush = New SolidBrush(clr청색)
                                End If
                                type_size = e.Graphics.MeasureString(buf, type_font)
                                e.Graphics.DrawString(buf, type_font, type_brush, px + mm2unit(hw) - type_size.Width, py)

                                py = py + mm2unit(5)
                                py = py + mm2unit(여백사이즈 + 1)
                                hw = 33
                                ' The paid amount is 현금금액 + 은행금액 + 카드금액, without 어음금액,
                                ' right-aligned at 45 right of x0q (12 + 33). 외상금액 is
                                ' right-aligned at 89 (12 + 45 + 32).
                                buf = cls작업환경.format_internal(.현금금액 + .은행금액 + .카드금액)
                                type_size = e.Graphics.MeasureString(buf, font거래처주소)
                                e.Graphics.DrawString(buf, font거래처주소, Brushes.Black, px + mm2unit(hw) - type_size.Width, py)
                                hw = 32
                                buf = cls작업환경.format_internal(.외상금액)
                                type_size = e.Graphics.MeasureString(buf, font거래처주소)
                                e.Graphics.DrawString(buf, font거래처주소, Brushes.Black, px + mm2unit(45) + mm2unit(hw) - type_size.Width, py)
                                py = py + mm2unit(3)
                                py = py + mm2unit(여백사이즈 + 2)

                                ' This is the balance before this slip. For 매출 the slip's 외상금액 is
                                ' taken off 외상잔액, and for 매입 it is added. Example: 외상잔액 150,000
                                ' and 외상금액 50,000 give 100,000 for 매출 and 200,000 for 매입. The
                                ' second figure printed is 외상잔액 unchanged.
                                value_잔액 = .외상잔액

                                Select Case m전표종류
                                    Case cls전표종류.매입
                                        If .외상금액 <> 0 Then
                                            value_잔액 = value_잔액 + .외상금액
                                        End If
                                    Case cls전표종류.매출
                                        If .외상금액 <> 0 Then
                                            value_잔액 = value_잔액 - .외상금액
                                        End If
                                End Select
                                ' On the row 6 lower, the before-balance is right-aligned under
                                ' the paid amount and 외상잔액 under the credit amount.
                                hw = 33
                                buf = cls작업환경.format_internal(value_잔액)
                                type_size = e.Graphics.MeasureString(buf, font거래처주소)
                                e.Graphics.DrawString(buf, font거래처주소, Brushes.Black, px + mm2unit(hw) - type_size.Width, py)
                                hw = 32
                                buf = cls작업환경.format_internal(.외상잔액)
                                type_size = e.Graphics.MeasureString(buf, font거래처주소)
                                e.Graphics.DrawString(buf, font거래처주소, Brushes.Black, px + mm2unit(45) + mm2unit(hw) - type_size.Width, py)
                                py = py + mm2unit(3)
                                py = py + mm2unit(여백사이즈)
                            Case PAPER_KIND.B7W
                                ' B7W puts the total on a fixed row 6 below y4 rather than
                                ' following py, so its place does not depend on how far the name
                                ' wrapped.
                                py = y4 + mm2unit(6)
                                px = x0q + mm2unit(30)
                                hw = 65
                                If page_no = 1 Then
                                    ' B7W prints the bare formatted total, without the 일금 prefix
                                    ' used on B6 and NOM.
                                    buf = cls작업환경.format_internal(.합계금액)
                                    type_font = font합계금액
                                    type_brush = Brushes.Black
                                Else
                                    buf = "*** 이전 페이지에서 계속 ***"
                                    type_font = New Font("굴림", 4, FontStyle.Bold, GraphicsUnit.Millimeter)
                                    type_brush = New SolidBrush(clr청색)
                                End If
                                type_size = e.Graphics.MeasureString(buf, type_font)
                                e.Graphics.DrawString(buf, type_font, type_brush, px + mm2unit(hw) - type_size.Width, py)
                                py = py + mm2unit(6)
                                px = x0q + mm2unit(25)
                                hw = 25
                                ' The paid amount is right-aligned at 50 right of x0q (25 + 25)
                                ' and 외상금액 at 95 (25 + 41 + 29). The balances use the same two
                                ' edges on the row 7 lower.
                                buf = cls작업환경.format_internal(.현금금액 + .은행금액 + .카드금액)
                                type_size = e.Graphics.MeasureString(buf, font거래처주소)
                                e.Graphics.DrawString(buf, font거래처주소, Brushes.Black, px + mm2unit(hw) - type_size.Width, py)
                                hw = 29
                                buf = cls작업환경.format_internal(.외상금액)
                                type_size = e.Graphics.MeasureString(buf, font거래처주소)
                                e.Graphics.DrawString(buf, font거래처주소, Brushes.Black, px + mm2unit(41) + mm2unit(hw) - type_size.Width, py)
                                py = py + mm2unit(7)

                                ' B7W uses the same before-balance rule as B6, in narrower
                                ' columns.
                                value_잔액 = .외상잔액

                                Select Case m전표종류
                                    Case cls전표종류.매입
                                        If .외상금액 <> 0 Then
                                            value_잔액 = value_잔액 + .외상금액
                                        End If
                                    Case cls전표종류.매출
                                        If .외상금액 <> 0 Then
                                            value_잔액 = value_잔액 - .외상금액
                                        End If
                                End Select
                                hw = 25
                                buf = cls작업환경.format_internal(value_잔액)
                                type_size = e.Graphics.MeasureString(buf, font거래처주소)
                                e.Graphics.DrawString(buf, font거래처주소, Brushes.Black, px + mm2unit(hw) - type_size.Width, py)
                                hw = 29
                                buf = cls작업환경.format_internal(.외상잔액)
                                type_size = e.Graphics.MeasureString(buf, font거래처주소)
                                e.Graphics.DrawString(buf, font거래처주소, Brushes.Black, px + mm2unit(41) + mm2unit(hw) - type_size.Width, py)
                        End Select

                        ' "(공급자)" is right-aligned at 115 right of x0q and 5 above y4, over the
                        ' right-hand block, whichever party that block holds after the 매입 swap.
                        Select Case m_nPaperKind
                            Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                py = y4 - mm2unit(5)
                                px = x0q + mm2unit(115)
                                buf = "(공급자)"
                                type_size = e.Graphics.MeasureString(buf, font상품제목)
                                px = px - type_size.Width
                                e.Graphics.DrawString(buf, font상품제목, Brushes.Black, px, py)
                        End Select

                        ' The company block starts at y4 in the x6 column, beside the counterparty
                        ' block. NOM2 moves it 2 further right.
                        py = y4
                        px = x6
                        If m_nPaperKind = PAPER_KIND.NOM2 Then
                            px = px + mm2unit(2)
                        End If

                        ' The company name, or the demo text, is kept in str공급자_상호 so the stamp
                        ' lookup and the second slot on B6 and B7W use the same text.
                        buf = g_작업환경.회사정보.상호
                        If Not m_bValidPrint Then
                            buf = m_strDemoPrint
                        End If
                        str공급자_상호 = buf

                        ' Company text wraps at 56 on NOM, 84 on B6 and 78 on B7W. The same widths
                        ' are set again before the address.
                        Select Case m_nPaperKind
                            Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                hw = 56
                            Case PAPER_KIND.B6
                                hw = 84
                            Case PAPER_KIND.B7W
                                hw = 78
                        End Select

                        If g_작업환경.거래명세서_b인감도장출력여부 Then
                            ' The stamp file is the company 상호 plus ".gif" in the startup folder.
                            ' With m_bValidPrint False, the file name comes from m_strDemoPrint. A
                            ' missing file skips the stamp without error.
                            m_str인감File = Application.StartupPath & "\" & str공급자_상호 & ".gif"
                            If File.Exists(m_str인감File) Then
                                ss_img_stamp = New System.Drawing.Bitmap(m_str인감File)
                                ' The stamp goes 40, 70 or 65 right of the block start and 7 below
                                ' y4. Its width and height come from the 인감도장 size settings, in
                                ' the same unconverted scale.
                                f_img_x = 40
                                Select Case m_nPaperKind
                                    Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                        f_img_x = 40
                                    Case PAPER_KIND.B6
                                        f_img_x = 70
                                    Case PAPER_KIND.B7W
                                        f_img_x = 65
                                End Select
                                e.Graphics.DrawImage(ss_img_stamp, _
                                                    px + mm2unit(f_img_x), _
                                                    py + mm2unit(7), _
                                                    mm2unit(g_작업환경.인감도장_크기_가로), _
                                                    mm2unit(g_작업환경.인감도장_크기_세로))
                                ' The bitmap is disposed right after drawing, before the next copy
                                ' opens the same file again.
                                ss_img_stamp.Dispose()
                            End If
                        End If

                        '사업장 상호, 사업자번호, 대표자, 주소, 전화, 팩스번호, 업태, 업종 출력
                        If g_작업환경.거래명세서_b공급자상호_출력여부 Then
                            ' The first slot holds the company name on NOM layouts and the
                            ' business number on B6 and B7W. The next slot takes the other value.
                            Select Case m_nPaperKind
                                Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                    buf = str공급자_상호
                                    font공급자 = font상호
                                    hsp공급자 = 4
                                Case PAPER_KIND.B6
                                    buf = g_작업환경.회사정보.사업자번호
                                    font공급자 = font등록번호
                                    ' B6 prints the business number 1 higher, with a 5 line step.
                                    py = py - mm2unit(1)
                                    hsp공급자 = 5
                                Case PAPER_KIND.B7W
                                    buf = g_작업환경.회사정보.사업자번호
                                    font공급자 = font등록번호
                                    hsp공급자 = 5
                            End Select
                            ' The first slot wraps like the counterparty rows, stepping hsp공급자 per
                            ' line.
                            While True
                                type_size = e.Graphics.MeasureString(buf, font공급자)
                                If type_size.Width > mm2unit(hw) Then
                                    For idx_row = 1 To buf.Length
                                        fix_buf = Mid(buf, 1, idx_row)
                                        type_size = e.Graphics.MeasureString(fix_buf, font공급자)
                                        If type_size.Width > mm2unit(hw) Then Exit For
                                    Next
                                    idx_row = idx_row - 1
                                    fix_buf = Mid(buf, 1, idx_row)
                                    Next_buf = Mid(buf, idx_row + 1)
                                    e.Graphics.DrawString(fix_buf, font공급자, Brushes.Black, px, py)
                                    py = py + mm2unit(hsp공급자)
                                    buf = Next_buf
                                Else
                                    e.Graphics.DrawString(buf, font공급자, Brushes.Black, px, py)
                                    py = py + mm2unit(hsp공급자)
                                    Exit While
                                End If
                            End While

                            py = py + mm2unit(여백사이즈)

                            '----------------------------------------------------
                            '사업자번호
                            '----------------------------------------------------
                            Select Case m_nPaperKind
                                ' NOM puts the business number in the second slot.
                                Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                    buf = g_작업환경.회사정보.사업자번호
                                Case PAPER_KIND.B6
                                    buf = str공급자_상호
                                    py = py + mm2unit(1)
                                Case PAPER_KIND.B7W
                                    buf = str공급자_상호
                                    ' B7W resets to the row 6 below the first line, which places
                                    ' the company name beside the representative.
                                    py = y4 + mm2unit(6)
                            End Select

                            ' Nothing is drawn when the first three characters are "000". On B6
                            ' and B7W buf holds the company 상호 at this point, because the business
                            ' number went in the first slot.
                            If Mid(buf, 1, 3) <> "000" Then
                                If Not m_bValidPrint Then
                                    buf = m_strDemoPrint
                                End If

                                ' NOM steps down 3 plus a margin. B6 and B7W leave py where it is,
                                ' so the representative below is drawn on the same row, further
                                ' right.
                                Select Case m_nPaperKind
                                    Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                        e.Graphics.DrawString(buf, font대표자, Brushes.Black, px, py)
                                        py = py + mm2unit(3)
                                        py = py + mm2unit(여백사이즈)
                                    Case PAPER_KIND.B6
                                        e.Graphics.DrawString(buf, font상호, Brushes.Black, px, py)
                                    Case PAPER_KIND.B7W
                                        e.Graphics.DrawString(buf, font상호, Brushes.Black, px, py)
                                End Select
                            End If

                            ' The representative name is also replaced by the demo text when
                            ' m_bValidPrint is False.
                            buf = g_작업환경.회사정보.대표자
                            If Not m_bValidPrint Then
                                buf = m_strDemoPrint
                            End If
                            Select Case m_nPaperKind
                                Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                    '대표자
                                    buf = "대표자: " & buf
                                    ' On NOM the salesperson comes from the slip's 영업담당자, not from
                                    ' the company settings, and is added only when present.
                                    If .영업담당자 <> "" Then
                                        buf = buf & "  담당자: " & .영업담당자
                                    End If
                                    e.Graphics.DrawString(buf, font대표자, Brushes.Black, px, py)
                                    py = py + mm2unit(3)
                                    py = py + mm2unit(여백사이즈)
                                Case PAPER_KIND.B6
                                    ' B6 draws the representative 64 right of the company name's
                                    ' start on the same row, then moves down 4 plus 3.
                                    e.Graphics.DrawString(buf, font대표자, Brushes.Black, px + mm2unit(64), py)
                                    py = py + mm2unit(4)
                                    py = py + mm2unit(여백사이즈 + 2)
                                Case PAPER_KIND.B7W
                                    e.Graphics.DrawString(buf, font대표자, Brushes.Black, px + mm2unit(54), py)
                                    py = py + mm2unit(6)
                                    ' y20 keeps the row below the representative, and B7W places
                                    ' the next blocks from it rather than from py.
                                    y20 = py
                            End Select

                            Select Case m_nPaperKind
                                Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                    hw = 56
                                Case PAPER_KIND.B6
                                    hw = 84
                                Case PAPER_KIND.B7W
                                    hw = 78
                            End Select

                            '주소
                            buf = g_작업환경.회사정보.주소
                            If Not m_bValidPrint Then
                                buf = m_strDemoPrint
                            End If
                            ' The company address wraps at the width set just above, stepping 3
                            ' per line.
                            While True
                                type_size = e.Graphics.MeasureString(buf, font주소)
                                If type_size.Width > mm2unit(hw) Then
                                    For idx_row = 1 To buf.Length
                                        fix_buf = Mid(buf, 1, idx_row)
                                        type_size = e.Graphics.MeasureString(fix_buf, font주소)
                                        If type_size.Width > mm2unit(hw) Then Exit For
                                    Next
                                    idx_row = idx_row - 1
                                    fix_buf = Mid(buf, 1, idx_row)
                                    Next_buf = Mid(buf, idx_row + 1)
                                    e.Graphics.DrawString(fix_buf, font주소, Brushes.Black, px, py)
                                    py = py + mm2unit(3)
                                    buf = Next_buf
                                Else
                                    e.Graphics.DrawString(buf, font주소, Brushes.Black, px, py)
                                    py = py + mm2unit(3)
                                    Exit While
                                End If
                            End While

                            ' B7W sets py to 6 below y20 instead of following the address wrap,
                            ' and stores that row back in y20.
                            Select Case m_nPaperKind
                                Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                    py = py + mm2unit(여백사이즈)
                                Case PAPER_KIND.B6
                                    py = py + mm2unit(여백사이즈 + 2)
                                Case PAPER_KIND.B7W
                                    py = y20 + mm2unit(6)
                                    y20 = py
                            End Select

                            Select Case m_nPaperKind
                                Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                    '전화, 팩스번호
                                    buf = ""
                                    ' Example: with phone and fax both set, the line reads "T.<전화>
                                    ' F.<팩스>". With only a fax, it starts with a space. With both
                                    ' empty, an empty line is still drawn and py still moves down.
                                    If Trim(g_작업환경.회사정보.전화) <> "" Then
                                        buf = buf & "T." & g_작업환경.회사정보.전화
                                    End If
                                    If Trim(g_작업환경.회사정보.팩스) <> "" Then
                                        buf = buf & " F." & g_작업환경.회사정보.팩스
                                    End If
                                    e.Graphics.DrawString(buf, font전화팩스, Brushes.Black, px, py)
                                    py = py + mm2unit(3)
                                    py = py + mm2unit(여백사이즈)
                                Case PAPER_KIND.B6, PAPER_KIND.B7W
                                    ' 업태, 업종
                                    If m_nPaperKind = PAPER_KIND.B6 Then
                                        ' 업태 wraps at 37 on B6 and 35 on B7W. 업종 below wraps at 41
                                        ' and 35.
                                        hw = 37
                                    Else
                                        hw = 35
                                    End If
                                    ' 업태 and 업종 start on the same row, side by side and 43 apart.
                                    ' Each one starts 1 higher when it needs to wrap.
                                    first_py = py
                                    buf = g_작업환경.회사정보.업태
                                    If Not m_bValidPrint Then
                                        buf = m_strDemoPrint
                                    End If
                                    type_size = e.Graphics.MeasureString(buf, font주소)
                                    If type_size.Width > mm2unit(hw) Then
                                        py = py - mm2unit(1)
                                    End If
                                    While True
                                        type_size = e.Graphics.MeasureString(buf, font주소)
                                        If type_size.Width > mm2unit(hw) Then
                                            For idx_row = 1 To buf.Length
                                                fix_buf = Mid(buf, 1, idx_row)
                                                type_size = e.Graphics.MeasureString(fix_buf, font주소)
                                                If type_size.Width > mm2unit(hw) Then Exit For
                                            Next
                                            idx_row = idx_row - 1
                                            fix_buf = Mid(buf, 1, idx_row)
                                            Next_buf = Mid(buf, idx_row + 1)
                                            e.Graphics.DrawString(fix_buf, font주소, Brushes.Black, px, py)
                                            py = py + mm2unit(3)
                                            buf = Next_buf
                                        Else
                                            e.Graphics.DrawString(buf, font주소, Brushes.Black, px, py)
                                            py = py + mm2unit(3)
                                            Exit While
                                        End If
                                    End While

                                    py = py + mm2unit(여백사이즈)

                                    If m_nPaperKind = PAPER_KIND.B6 Then
                                        hw = 41
                                    Else
                                        hw = 35
                                    End If
                                    ' py returns to first_py so 업종 starts level with 업태, 43 to the
                                    ' right. After this, py reflects only how far 업종 wrapped.
                                    py = first_py
                                    buf = g_작업환경.회사정보.업종
                                    If Not m_bValidPrint Then
                                        buf = m_strDemoPrint
                                    End If
                                    type_size = e.Graphics.MeasureString(buf, font주소)
                                    If type_size.Width > mm2unit(hw) Then
                                        py = py - mm2unit(1)
                                    End If
                                    While True
                                        type_size = e.Graphics.MeasureString(buf, font주소)
                                        If type_size.Width > mm2unit(hw) Then
                                            For idx_row = 1 To buf.Length
                                                fix_buf = Mid(buf, 1, idx_row)
                                                type_size = e.Graphics.MeasureString(fix_buf, font주소)
                                                If type_size.Width > mm2unit(hw) Then Exit For
                                            Next
                                            idx_row = idx_row - 1
                                            fix_buf = Mid(buf, 1, idx_row)
                                            Next_buf = Mid(buf, idx_row + 1)
                                            e.Graphics.DrawString(fix_buf, font주소, Brushes.Black, px + mm2unit(43), py)
                                            py = py + mm2unit(3)
                                            buf = Next_buf
                                        Else
                                            e.Graphics.DrawString(buf, font주소, Brushes.Black, px + mm2unit(43), py)
                                            py = py + mm2unit(3)
                                            Exit While
                                        End If
                                    End While

                                    py = py + mm2unit(여백사이즈)
                            End Select

                        End If

                        ' NOM-1: 거래처/공급자 테두리와 상품 테이블
                        If m_nPaperKind = PAPER_KIND.NOM1 Then
                            ' The left box starts 0.5 left of x0q and 28 below the copy top, one
                            ' above the party rows, which begin at 29.
                            x1 = x0q - mm2unit(0.5)
                            y1 = y_margin + mm2unit(28)
                            hw = 57
                            x2 = x1 + mm2unit(hw)
                            y2 = y1
                            ' Each edge runs 0.4 past its corner, half the 0.8 pen width, so the
                            ' corners close. The left box uses pen청색 and the right box pen적색, each
                            ' 57 wide and 24 high, with their outer edges 115 apart.
                            e.Graphics.DrawLine(pen청색, x1 - mm2unit(0.4), y1, x2 + mm2unit(0.4), y2)
                            ' The four sides are drawn in turn: top, right, bottom and left. Each
                            ' starts where the previous one ended, with x1, y1, x2 and y2 carried
                            ' between calls.
                            x1 = x2
                            y1 = y2 + mm2unit(24)
                            e.Graphics.DrawLine(pen청색, x1, y1 - mm2unit(0.4), x2, y2 + mm2unit(0.4))
                            x2 = x1 - mm2unit(hw)
                            y2 = y1
                            e.Graphics.DrawLine(pen청색, x1 + mm2unit(0.4), y1, x2 - mm2unit(0.4), y2)
                            x1 = x2
                            y1 = y2 - mm2unit(24)
                            e.Graphics.DrawLine(pen청색, x1, y1 + mm2unit(0.4), x2, y2 - mm2unit(0.4))

                            ' After the left box, y1 is back at its top edge, so the right box
                            ' shares that top. Its left edge is 57.5 right of x0q (115 - 57 -
                            ' 0.5), one past the left box's right edge at 56.5.
                            x1 = x0q - mm2unit(0.5) + mm2unit(115) - mm2unit(hw)
                            x2 = x1 + mm2unit(hw)
                            y2 = y1
                            e.Graphics.DrawLine(pen적색, x1 - mm2unit(0.4), y1, x2 + mm2unit(0.4), y2)
                            x1 = x2
                            y1 = y2 + mm2unit(24)
                            e.Graphics.DrawLine(pen적색, x1, y1 - mm2unit(0.4), x2, y2 + mm2unit(0.4))
                            x2 = x1 - mm2unit(hw)
                            y2 = y1
                            e.Graphics.DrawLine(pen적색, x1 + mm2unit(0.4), y1, x2 - mm2unit(0.4), y2)
                            x1 = x2
                            y1 = y2 - mm2unit(24)
                            e.Graphics.DrawLine(pen적색, x1, y1 + mm2unit(0.4), x2, y2 - mm2unit(0.4))

                            ' y_title sits 1.5 above row 55, where the amount line is printed.
                            y1 = y_margin + mm2unit(55) - mm2unit(3) / 2
                            y_title = y1
                            x1 = x0q - mm2unit(0.5)
                            y2 = y1
                            x2 = x1 + mm2unit(115)
                            ' A bold rule tops the amount row at y_title. A normal rule 8 lower
                            ' marks y_head, the top of the heading row.
                            e.Graphics.DrawLine(penBold, x1, y1, x2, y2)
                            y1 = y1 + mm2unit(8)
                            y2 = y1
                            e.Graphics.DrawLine(pen보통선, x1, y1, x2, y2)
                            y_head = y1

                            '------------------
                            ' 테이블제목
                            '------------------
                            px = x1
                            py = y1
                            ' Column widths 65 + 8 + 20 + 22 add up to the 115 table width drawn
                            ' above, so changing one column means changing the outer width as
                            ' well.
                            hw = 65
                            ' The column widths are stored as Integers through CInt and reused for
                            ' the vertical dividers below. The widths therefore need to stay whole
                            ' numbers for the dividers to line up with the headings.
                            nCol_name = CInt(hw)
                            buf = "품  명"
                            ' Only "품  명" is measured. Its width is reused to centre "단  가" and "금
                            ' 액", which have the same two-syllable, two-space shape. "수량" is drawn
                            ' at its column's left edge.
                            type_size = e.Graphics.MeasureString(buf, font상품제목)
                            ' Headings sit 0.75 into the 5-high heading row.
                            py = py + mm2unit(1.5) / 2
                            e.Graphics.DrawString(buf, font상품제목, brush문자, px + (mm2unit(hw) - type_size.Width) / 2, py)
                            px = px + mm2unit(hw)
                            hw = 8
                            nCol_qty = CInt(hw)
                            buf = "수량"
                            e.Graphics.DrawString(buf, font상품제목, brush문자, px, py)
                            px = px + mm2unit(hw)
                            hw = 20
                            nCol_price = CInt(hw)
                            buf = "단  가"
                            e.Graphics.DrawString(buf, font상품제목, brush문자, px + (mm2unit(hw) - type_size.Width) / 2, py)
                            px = px + mm2unit(hw)
                            hw = 22
                            nCol_amount = CInt(hw)
                            buf = "금  액"
                            e.Graphics.DrawString(buf, font상품제목, brush문자, px + (mm2unit(hw) - type_size.Width) / 2, py)
                            px = px + mm2unit(hw)

                            ' The heading row is 5 high. The rule below it is the top of the item
                            ' body.
                            y1 = y1 + mm2unit(5)
                            y2 = y1
                            e.Graphics.DrawLine(pen보통선, x1, y1, x2, y2)
                            ' The item body is 111 high, followed by a 17-high totals band.
                            y1 = y1 + mm2unit(111)
                            y2 = y1
                            y_body_bottom = y1
                            e.Graphics.DrawLine(pen보통선, x1, y1, x2, y2)
                            ' The body bottom is 53.5 + 8 + 5 + 111 = 177.5 below the copy top,
                            ' and the table bottom is 194.5. The NOM totals rows at 179, 184 and
                            ' 189 therefore fall inside this band.
                            y1 = y1 + mm2unit(17)
                            y2 = y1
                            y_table_bottom = y1
                            ' The bottom rule is bold and overshoots 0.4 on each side to meet the
                            ' bold outer verticals.
                            e.Graphics.DrawLine(penBold, x1 - mm2unit(0.4), y1, x2 + mm2unit(0.4), y2)

                            ' 수직선
                            y1 = y_title
                            y2 = y_table_bottom
                            x2 = x1
                            e.Graphics.DrawLine(penBold, x1, y1 - mm2unit(0.4), x2, y2 + mm2unit(0.4))
                            x1 = x1 + mm2unit(nCol_name)
                            x2 = x1
                            y1 = y_head
                            y2 = y_body_bottom
                            ' The name/quantity and price/amount dividers stop at the body bottom.
                            ' The quantity/price divider continues down through the totals band.
                            e.Graphics.DrawLine(pen검은실선, x1, y1, x2, y2)
                            x1 = x1 + mm2unit(nCol_qty)
                            x2 = x1
                            y2 = y_table_bottom
                            ' This quantity/price divider lands 72.5 right of x0q (-0.5 + 65 + 8).
                            ' That is exactly where the NOM totals labels end, since they are
                            ' right-aligned 0.5 left of x0q + 73.
                            e.Graphics.DrawLine(pen보통선, x1, y1, x2, y2)
                            x1 = x1 + mm2unit(nCol_price)
                            x2 = x1
                            y2 = y_body_bottom
                            e.Graphics.DrawLine(pen검은실선, x1, y1, x2, y2)
                            x1 = x1 + mm2unit(nCol_amount)
                            x2 = x1
                            y1 = y_title
                            y2 = y_table_bottom
                            e.Graphics.DrawLine(penBold, x1, y1 - mm2unit(0.4), x2, y2 + mm2unit(0.4))
                        End If

                        Select Case m_nPaperKind
                            Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                ' The amount line is centred across the 115 table width. Later
                                ' pages show the continuation note in its place.
                                py = y_margin + mm2unit(55)
                                ' On NOM the amount line sits 55 below the copy top. On NOM1 that
                                ' is inside the band between y_title and y_head.
                                px = x0q
                                If page_no = 1 Then
                                    ' "(세액포함)" is appended only for a VAT-inclusive slip.
                                    buf = "일금" & cls작업환경.format_internal(.합계금액) & "원정"
                                    If .b부가세포함 Then
                                        buf = buf & "(세액포함)"
                                    End If
                                Else
                                    buf = "*** 이전 페이지에서 계속 ***"
                                End If
                                ' Centring example: text 40 wide starts (115 - 40) / 2 = 37.5
                                ' right of x0q.
                                type_size = e.Graphics.MeasureString(buf, font합계금액)
                                hw = 115
                                px = px + (mm2unit(hw) - type_size.Width) / 2
                                e.Graphics.DrawString(buf, font합계금액, Brushes.Black, px, py)
                        End Select

                        ' b하단설정 is cleared after the first pass, so y9 is shortened only once per
                        ' page even though the copy loop runs twice. Running this block for the
                        ' second copy would take the card and note space off twice, which moves
                        ' both the footer and the page break up.
                        If b하단설정 Then
                            Select Case m_nPaperKind
                                Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                    ' y9 is reset to its layout default at the top of every
                                    ' PrintPage call. The reductions below therefore apply once
                                    ' per sheet and never accumulate across sheets.
                                    If g_작업환경.거래명세서_b카드매출표시여부 Then
                                        y9 = y9 - (7.0 + 여백사이즈 * 2)
                                    End If
                                    If g_작업환경.거래명세서_하단_전달사항 <> "" Then
                                        y9 = y9 - (12 + 여백사이즈 * 2)
                                    End If
                                    ' fEndY is the lower limit of the item area, in the same
                                    ' unconverted scale as fStartY. For NOM layouts it sits 8 plus
                                    ' two margins above y9, after y9 has been raised for the
                                    ' card-payment and notes blocks. Example with both blocks on
                                    ' and 여백사이즈 = 1: y9 = 168 - 9 - 14 = 145, so fEndY = 145 - 10
                                    ' = 135.
                                    fEndY = y9 - (8 + 여백사이즈 * 2)
                                Case PAPER_KIND.B6
                                    ' B6 and B7W use y9 itself as the item limit and do not shrink
                                    ' it for card or notes blocks.
                                    fEndY = y9
                                Case PAPER_KIND.B7W
                                    fEndY = y9
                            End Select
                            b하단설정 = False
                        End If

                        '-------------------------------------------
                        ' 품목 출력
                        '-------------------------------------------
                        f_row_gap = 6.6
                        ' fStartY follows the item cursor in unconverted units while py holds the
                        ' converted position. Every advance of py in the item loop needs a
                        ' matching advance of fStartY, or the page-break test drifts away from
                        ' what is actually drawn.
                        fStartY = f_top_margin
                        ' Items start f_top_margin below this copy's top: 69, 61 or 53 depending
                        ' on the layout.
                        py = y_margin + mm2unit(f_top_margin)
                        Select Case m_nPaperKind
                            Case PAPER_KIND.B6
                                ' Item rows start 8 right of x0q on B6, 1 on B7W, and at x0q on
                                ' NOM, which is the left edge of the name column.
                                px = x0q + mm2unit(8)
                            Case PAPER_KIND.B7W
                                px = x0q + mm2unit(1)
                            Case Else
                                px = x0q
                        End Select
                        ' The columns read below are: 0 to 3 for 상품항목1, 5 for the item name, 6 and
                        ' 7 for 상품항목3 and the unit, 8 for quantity, 9 for price, 12 for row tax,
                        ' 13 for the bracketed text and 조립부품 marker, 14 for stock. ROW_상품 and
                        ' COL_NEXT supply the amounts.
                        sheet = spread거래명세서.ActiveSheet
                        ' The loop ends when the sheet is exhausted or when a break leaves through
                        ' Exit Do. Each copy runs it from the same starting row.
                        Do While bill_row < sheet.RowCount
                            ' Rows whose column 13 text contains "/조립부품" are skipped unless the
                            ' 조립부품 output option is on. CStr of a missing value gives an empty
                            ' string, so empty cells count as printable. Skipped rows still
                            ' advance bill_row but do not move py or fStartY.
                            If g_작업환경.거래명세서_b조립부품_출력여부 Or InStr(Trim(CStr(sheet.GetValue(bill_row, 13))), "/조립부품") = 0 Then
                                ' first_px stores the row start so px can return to it after the
                                ' columns are drawn.
                                first_px = px
                                Select Case m_nPaperKind
                                    Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                        ' The name column is 65 wide on NOM, matching the heading
                                        ' column, 70 on B6 and 87 on B7W.
                                        hw = 65
                                    Case PAPER_KIND.B6
                                        hw = 70
                                    Case PAPER_KIND.B7W
                                        hw = 87
                                End Select
                                buf = ""
                                Select Case m_nPaperKind
                                    Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                        ' Numbers come from the sheet row index, so skipped rows
                                        ' leave gaps in the numbering.
                                        buf = buf & CStr(bill_row + 1) & "."
                                End Select
                                ' Printed 조립부품 rows get a bullet after the number.
                                If InStr(Trim(CStr(sheet.GetValue(bill_row, 13))), "/조립부품") <> 0 Then
                                    buf = buf & "  ● "
                                End If
                                ' Each Case accepts two spellings of the same setting. A blank
                                ' cell adds no brackets.
                                Select Case g_작업환경.거래명세서_상품항목1
                                    Case "상품분류코드", "분류코드"
                                        fix_buf = Trim(sheet.Cells(bill_row, 0).Text)
                                        If fix_buf <> "" Then
                                            buf = buf & "[" & fix_buf & "]"
                                        End If
                                    Case "상품분류명", "분류명"
                                        fix_buf = Trim(sheet.Cells(bill_row, 1).Text)
                                        If fix_buf <> "" Then
                                            buf = buf & "[" & fix_buf & "]"
                                        End If
                                    Case "상품제조사", "제조사"
                                        fix_buf = Trim(sheet.Cells(bill_row, 2).Text)
                                        If fix_buf <> "" Then
                                            buf = buf & "[" & fix_buf & "]"
                                        End If
                                    Case "상품모델명", "모델명"
                                        fix_buf = Trim(sheet.Cells(bill_row, 3).Text)
                                        If fix_buf <> "" Then
                                            buf = buf & "[" & fix_buf & "]"
                                        End If
                                End Select
                                ' Example: row index 4 on NOM, with 상품항목1 set to 분류명 and 상품항목3 to
                                ' 규격, builds "5.[class]name[spec]". The column-13 text is then
                                ' appended below in brackets.
                                buf = buf & Trim(sheet.Cells(bill_row, 5).Text)
                                Select Case g_작업환경.거래명세서_상품항목3
                                    Case "상품규격", "규격"
                                        fix_buf = Trim(sheet.Cells(bill_row, 6).Text)
                                        If fix_buf <> "" Then
                                            buf = buf & "[" & fix_buf & "]"
                                        End If
                                    Case "상품단위", "단위"
                                        fix_buf = Trim(sheet.Cells(bill_row, 7).Text)
                                        If fix_buf <> "" Then
                                            buf = buf & "[" & fix_buf & "]"
                                        End If
                                End Select
                                buf = Trim(buf)
                                ' Column 13 text is always appended in brackets, so an empty cell
                                ' prints as "[]".
                                buf = buf & "[" & Trim(sheet.Cells(bill_row, 13).Text) & "]"
                                row_y = py
                                save_buf = buf
                                line_cnt = 0
                                Select Case m_nPaperKind
                                    ' B6 first counts the name's lines without drawing, then
                                    ' restores py and buf. Example: a name 2.5 widths long counts
                                    ' 3 lines, so it starts 1.5 higher than a one-line name.
                                    Case PAPER_KIND.B6
                                        ' 품명 줄 수를 미리 센다
                                        While True
                                            type_size = e.Graphics.MeasureString(buf, font품명)
                                            If type_size.Width > mm2unit(hw) Then
                                                For idx_row = 1 To buf.Length
                                                    fix_buf = Mid(buf, 1, idx_row)
                                                    type_size = e.Graphics.MeasureString(fix_buf, font품명)
                                                    If type_size.Width > mm2unit(hw) Then Exit For
                                                Next
                                                idx_row = idx_row - 1
                                                fix_buf = Mid(buf, 1, idx_row)
                                                Next_buf = Mid(buf, idx_row + 1)
                                                py = py + mm2unit(FSIZE_품명)
                                                buf = Next_buf
                                                ' A remainder made only of spaces ends the count
                                                ' without adding a line for it.
                                                If Trim(buf) = "" Then Exit While
                                                line_cnt = line_cnt + 1
                                            Else
                                                line_cnt = line_cnt + 1
                                                Exit While
                                            End If
                                        End While
                                        py = row_y
                                        buf = save_buf
                                        If line_cnt >= 2 Then
                                            ' Only names of two or more lines are lifted. A
                                            ' one-line name keeps py at row_y.
                                            py = py - mm2unit(1.5)
                                        End If
                                End Select
                                ' Item names use the same wrap, stepping FSIZE_품명 per line. The
                                ' loop also stops when the remainder is only spaces.
                                While True
                                    type_size = e.Graphics.MeasureString(buf, font품명)
                                    If type_size.Width > mm2unit(hw) Then
                                        For idx_row = 1 To buf.Length
                                            fix_buf = Mid(buf, 1, idx_row)
                                            type_size = e.Graphics.MeasureString(fix_buf, font품명)
                                            If type_size.Width > mm2unit(hw) Then Exit For
                                        Next
                                        idx_row = idx_row - 1
                                        fix_buf = Mid(buf, 1, idx_row)
                                        Next_buf = Mid(buf, idx_row + 1)
                                        e.Graphics.DrawString(fix_buf, font품명, Brushes.Black, px, py)
                                        ' Each wrapped line steps FSIZE_품명, passed through mm2unit
                                        ' like the other offsets.
                                        py = py + mm2unit(FSIZE_품명)
                                        buf = Next_buf
                                        If Trim(buf) = "" Then Exit While
                                        ' B6 leaves fStartY alone here, because it advances by
                                        ' whole row gaps after the name is drawn.
                                        Select Case m_nPaperKind
                                            Case PAPER_KIND.B6
                                            ' Outside B6, each extra wrapped line also adds
                                            ' FSIZE_품명 to fStartY, matching the step of py.
                                            Case Else
                                                fStartY = fStartY + FSIZE_품명
                                        End Select
                                    Else
                                        e.Graphics.DrawString(buf, font품명, Brushes.Black, px, py)
                                        Exit While
                                    End If
                                End While
                                ' next_y is the top of the last name line drawn, since py is not
                                ' advanced after the final line.
                                next_y = py
                                Select Case m_nPaperKind
                                    Case PAPER_KIND.B6
                                        ' Adding one name height gives the bottom of the last
                                        ' line, which is what the row-gap test compares.
                                        py = py + mm2unit(FSIZE_품명)
                                        line_rows = 1
                                        ' B6 rows take whole multiples of f_row_gap. Example: if
                                        ' the name ends 1.4 gaps below row_y, Fix gives 1, so
                                        ' line_rows is 2 and the next row starts two gaps down,
                                        ' 13.2 in unconverted units.
                                        If py > row_y + mm2unit(f_row_gap) Then
                                            line_rows = Fix((py - row_y) / mm2unit(f_row_gap)) + 1
                                            ' next_y is row_y plus whole gaps, so B6 rows stay on
                                            ' a fixed grid whatever the name height.
                                            next_y = row_y + mm2unit(f_row_gap * line_rows)
                                        Else
                                            next_y = row_y + mm2unit(f_row_gap)
                                        End If
                                        ' fStartY advances by the same whole rows that next_y
                                        ' moved.
                                        fStartY = fStartY + f_row_gap * line_rows
                                End Select
                                px = px + mm2unit(hw)
                                ' Quantity, price and amount are drawn at row_y, level with the
                                ' first line of the name however far it wrapped.
                                py = row_y

                                ' 수량
                                Select Case m_nPaperKind
                                    Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                        ' The quantity column is 8, 19 or 15 wide. B7W also places
                                        ' it at 89 right of x0q instead of following the name
                                        ' column.
                                        hw = 8
                                    Case PAPER_KIND.B6
                                        hw = 19
                                    Case PAPER_KIND.B7W
                                        hw = 15
                                        px = x0q + mm2unit(89)
                                End Select
                                ' The cell text goes through checknull with "D" before CDbl. The
                                ' quantity total below repeats the same conversion on the same
                                ' cell.
                                qty = CDbl(cls공통.checknull(sheet.Cells(bill_row, 8).Text, "D"))
                                buf = cls작업환경.format_internal_qty(qty)
                                If g_작업환경.거래명세서_b수량단위표시여부 Then
                                    ' The unit text from column 7 follows the formatted quantity
                                    ' directly, with no space between them.
                                    buf = buf & Trim(sheet.Cells(bill_row, 7).Text)
                                End If
                                type_size = e.Graphics.MeasureString(buf, font수량)
                                ' The quantity is centred in its column.
                                e.Graphics.DrawString(buf, font수량, Brushes.Black, px + (mm2unit(hw) - type_size.Width) / 2, py)
                                px = px + mm2unit(hw)
                                ' m_수량합계 is only ever added to in this handler and never reset
                                ' here, so the printed quantity total keeps growing across the
                                ' pages of one print.
                                If b합계누적 And g_작업환경.거래명세서_b수량합계표시여부 Then
                                    m_수량합계 = m_수량합계 + CDbl(cls공통.checknull(sheet.Cells(bill_row, 8).Text, "D"))
                                End If

                                ' 단가
                                Select Case m_nPaperKind
                                    Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                        hw = 20
                                    Case PAPER_KIND.B6
                                        hw = 26
                                    Case PAPER_KIND.B7W
                                        hw = 23
                                        px = x0q + mm2unit(106)
                                End Select
                                ' The price is right-aligned in a column 20, 26 or 23 wide. B7W
                                ' places it at 106 right of x0q.
                                price = CDbl(cls공통.checknull(sheet.Cells(bill_row, 9).Text, "D"))
                                buf = cls작업환경.format_internal_price(price)
                                type_size = e.Graphics.MeasureString(buf, font단가)
                                ' Right-alignment puts the text's right end on the column's right
                                ' edge, px + hw.
                                e.Graphics.DrawString(buf, font단가, Brushes.Black, px + (mm2unit(hw) - type_size.Width), py)
                                px = px + mm2unit(hw)

                                ' 금액, 세액
                                Select Case m_nPaperKind
                                    Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                        hw = 22
                                        amount = CDbl(cls공통.checknull(sheet.Cells(bill_row, ROW_상품).Text, "D"))
                                        ' The COL_NEXT amount is shown when it equals qty × price
                                        ' rounded to n소수점자릿수 places; otherwise the ROW_상품 amount
                                        ' is shown. Example: qty 3 and price 1,250 give 3,750, so
                                        ' a COL_NEXT of 3,750 is the value printed.
                                        If cls공통.round(qty * price, g_작업환경.n소수점자릿수, "") = CDbl(cls공통.checknull(sheet.Cells(bill_row, COL_NEXT).Text, "D")) Then
                                            amount = CDbl(cls공통.checknull(sheet.Cells(bill_row, COL_NEXT).Text, "D"))
                                        End If
                                        buf = cls작업환경.format_internal(amount)
                                        type_size = e.Graphics.MeasureString(buf, font금액)
                                        e.Graphics.DrawString(buf, font금액, Brushes.Black, px + (mm2unit(hw) - type_size.Width), py)
                                        ' Stock is printed only on the first copy, just right of
                                        ' the amount column and outside the table.
                                        If page_col = 1 And g_작업환경.거래명세서_b재고수량_표시여부 Then
                                            stock = CDbl(cls공통.checknull(sheet.Cells(bill_row, 14).Text, "D"))
                                            buf = cls작업환경.format_internal(stock)
                                            type_size = e.Graphics.MeasureString(buf, font금액)
                                            e.Graphics.DrawString(buf, font금액, Brushes.Black, px + mm2unit(hw + 1), py)
                                        End If
                                    Case PAPER_KIND.B6
                                        hw = 29
                                        ' With the tax-separate option, the row amount comes from
                                        ' COL_NEXT and the next column shows the row tax. Without
                                        ' it, the amount comes from ROW_상품 and the next column
                                        ' shows a VAT label.
                                        If g_작업환경.거래명세서_b세액분리표시여부 Then
                                            amount = CDbl(cls공통.checknull(sheet.Cells(bill_row, COL_NEXT).Text, "D"))
                                        Else
                                            amount = CDbl(cls공통.checknull(sheet.Cells(bill_row, ROW_상품).Text, "D"))
                                        End If
                                        buf = cls작업환경.format_internal(amount)
                                        type_size = e.Graphics.MeasureString(buf, font금액)
                                        e.Graphics.DrawString(buf, font금액, Brushes.Black, px + (mm2unit(hw) - type_size.Width), py)
                                        px = px + mm2unit(hw)
                                        hw = 26
                                        ' Column 12 is read as the row tax and serves for both the
                                        ' tax figure and the label test.
                                        vat = CDbl(cls공통.checknull(sheet.Cells(bill_row, 12).Text, "D"))
                                        If g_작업환경.거래명세서_b세액분리표시여부 Then
                                            buf = cls작업환경.format_internal(vat)
                                        Else
                                            buf = ""
                                            ' The label is blank for a zero amount. It reads
                                            ' "VAT별도" when the row tax is zero and "VAT포함"
                                            ' otherwise.
                                            If amount <> 0 Then
                                                buf = "VAT포함"
                                                If vat = 0 Then
                                                    buf = "VAT별도"
                                                End If
                                            End If
                                        End If
                                        If buf <> "" Then
                                            type_size = e.Graphics.MeasureString(buf, font금액)
                                            e.Graphics.DrawString(buf, font금액, Brushes.Black, px + (mm2unit(hw) - type_size.Width), py)
                                        End If
                                        px = px + mm2unit(hw)
                                    Case PAPER_KIND.B7W
                                        ' B7W places amount and tax at fixed offsets, 131 and 158
                                        ' right of x0q, right-aligned in widths of 24 and 19.
                                        px = x0q + mm2unit(131)
                                        hw = 24
                                        If g_작업환경.거래명세서_b세액분리표시여부 Then
                                            amount = CDbl(cls공통.checknull(sheet.Cells(bill_row, COL_NEXT).Text, "D"))
                                        Else
                                            amount = CDbl(cls공통.checknull(sheet.Cells(bill_row, ROW_상품).Text, "D"))
                                        End If
                                        buf = cls작업환경.format_internal(amount)
                                        type_size = e.Graphics.MeasureString(buf, font금액)
                                        e.Graphics.DrawString(buf, font금액, Brushes.Black, px + (mm2unit(hw) - type_size.Width), py)
                                        px = px + mm2unit(hw)
                                        px = x0q + mm2unit(158)
                                        hw = 19
                                        vat = CDbl(cls공통.checknull(sheet.Cells(bill_row, 12).Text, "D"))
                                        If g_작업환경.거래명세서_b세액분리표시여부 Then
                                            buf = cls작업환경.format_internal(vat)
                                        Else
                                            buf = ""
                                            If amount <> 0 Then
                                                buf = "VAT포함"
                                                If vat = 0 Then
                                                    buf = "VAT별도"
                                                End If
                                            End If
                                        End If
                                        If buf <> "" Then
                                            type_size = e.Graphics.MeasureString(buf, font금액)
                                            e.Graphics.DrawString(buf, font금액, Brushes.Black, px + (mm2unit(hw) - type_size.Width), py)
                                        End If
                                        px = px + mm2unit(hw)
                                End Select
                                ' Sums use ROW_상품, COL_NEXT and column 12 regardless of which
                                ' amount the row displayed. The totals below depend on them
                                ' holding the page's raw values.
                                If b합계누적 Then
                                    sum합계 = sum합계 + CDbl(cls공통.checknull(sheet.Cells(bill_row, ROW_상품).Text, "D"))
                                    sum공급가액 = sum공급가액 + CDbl(cls공통.checknull(sheet.Cells(bill_row, COL_NEXT).Text, "D"))
                                    sum부가세 = sum부가세 + CDbl(cls공통.checknull(sheet.Cells(bill_row, 12).Text, "D"))
                                End If
                                ' px goes back to the row start for the next item.
                                px = first_px
                                Select Case m_nPaperKind
                                    Case PAPER_KIND.B6
                                        ' B6 starts the next row at next_y, a whole number of row
                                        ' gaps below row_y.
                                        py = next_y
                                    Case Else
                                        ' Outside B6, each item ends with one more name-line
                                        ' height plus a margin, added to both py and fStartY.
                                        py = next_y + mm2unit(FSIZE_품명 + 여백사이즈)
                                        fStartY = fStartY + (FSIZE_품명 + 여백사이즈)
                                End Select
                            End If
                            ' bill_row advances for skipped 조립부품 rows too, so they are not
                            ' revisited on the next sheet.
                            bill_row = bill_row + 1
                            ' A break is taken only while sheet rows remain. A page whose last row
                            ' lands on the limit therefore ends without a continuation mark, and
                            ' bNextPage stays False.
                            Select Case m_nPaperKind
                                Case PAPER_KIND.B6
                                    ' B6 breaks one row gap early, because every B6 row takes at
                                    ' least f_row_gap and the next one must not cross fEndY. The
                                    ' other layouts break only once fStartY has already reached
                                    ' fEndY.
                                    If bill_row < sheet.RowCount And fStartY + f_row_gap >= fEndY Then
                                        ' Setting bNextPage also changes the rest of this pass.
                                        ' Page subtotals print instead of slip totals, and the
                                        ' quantity total, payment notice and card breakdown are
                                        ' left out.
                                        bNextPage = True
                                        buf = "*** 다음 페이지에 계속 ***"
                                        font계속 = New Font("굴림", 4, FontStyle.Bold, GraphicsUnit.Millimeter)
                                        Using brush계속 As New SolidBrush(clr청색)
                                            ' B6 places the note 70 right of the row start and 2
                                            ' above the next row's top.
                                            e.Graphics.DrawString(buf, font계속, brush계속, px + mm2unit(70), py - mm2unit(2))
                                        End Using
                                        font계속.Dispose()
                                        ' Exit Do leaves bill_row on the first row not yet
                                        ' printed. That row becomes m_nCurrentRow and starts the
                                        ' next sheet.
                                        Exit Do
                                    End If
                                Case PAPER_KIND.B7W
                                    If bill_row < sheet.RowCount And fStartY >= fEndY Then
                                        bNextPage = True
                                        buf = "*** 다음 페이지에 계속 ***"
                                        font계속 = New Font("굴림", 4, FontStyle.Bold, GraphicsUnit.Millimeter)
                                        Using brush계속 As New SolidBrush(clr청색)
                                            ' B7W places the note 54 right of the row start, at
                                            ' the next row's top.
                                            e.Graphics.DrawString(buf, font계속, brush계속, px + mm2unit(54), py)
                                        End Using
                                        font계속.Dispose()
                                        Exit Do
                                    End If
                                Case Else
                                    If bill_row < sheet.RowCount And fStartY >= fEndY Then
                                        bNextPage = True
                                        buf = "*** 다음 페이지에 계속 ***"
                                        font계속 = New Font("굴림", 4, FontStyle.Bold, GraphicsUnit.Millimeter)
                                        Using brush계속 As New SolidBrush(clr청색)
                                            ' NOM places the note at the row start, where the next
                                            ' item would have begun.
                                            e.Graphics.DrawString(buf, font계속, brush계속, px, py)
                                        End Using
                                        font계속.Dispose()
                                        Exit Do
                                    End If
                            End Select
                        Loop

                        ' The payment-date notice prints in red, only on the second copy and only
                        ' on the last page. A set 약정결제일 takes precedence over the monthly 결제일자.
                        If Not bNextPage And page_col = 2 AndAlso (g_작업환경.거래명세서_b결제일자_표시여부 And (m_cls거래명세서.약정결제일 <> "" Or m_cls거래명세서.결제일자 <> 0)) Then
                            ' The notice is drawn at px and py as the item loop left them, just
                            ' under the last item.
                            If m_cls거래명세서.약정결제일 = "" And m_cls거래명세서.결제일자 <> 0 Then
                                ' Example: 결제일자 25 with no 약정결제일 gives "... 약정된 결제일은 매월 25일 입니다)".
                                buf = " (결제안내: 약정된 결제일은 매월 " & CStr(m_cls거래명세서.결제일자) & "일 입니다)"
                            ElseIf m_cls거래명세서.약정결제일 <> "" Then
                                buf = " (결제안내: 약정된 결제일은 " & m_cls거래명세서.약정결제일 & " 입니다)"
                            End If
                            font계속 = New Font("굴림", 4, FontStyle.Bold, GraphicsUnit.Millimeter)
                            Using brush결제 As New SolidBrush(clr적색)
                                e.Graphics.DrawString(buf, font계속, brush결제, px, py)
                            End Using
                            font계속.Dispose()
                        End If
                        ' sheet is dropped here. The row count at the end is read again from
                        ' spread거래명세서.
                        sheet = Nothing

                        ' 수량 합계, 인도인/인수인
                        Select Case m_nPaperKind
                            Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                If Not bNextPage And g_작업환경.거래명세서_b수량합계표시여부 Then
                                    hw = 65
                                    buf = "수량 합계:"
                                    type_size = e.Graphics.MeasureString(buf, font공급가액)
                                    px = x0q + mm2unit(hw) - type_size.Width
                                    ' The quantity total sits 4.5 above y9, right-aligned at 65,
                                    ' with a thin rule from the start of its text to the 115 edge.
                                    py = y_margin + mm2unit(y9 - 3.5 - 1.0)
                                    buf = buf & " " & cls작업환경.format_internal_qty(m_수량합계)
                                    e.Graphics.DrawString(buf, font공급가액, Brushes.Black, px, py + mm2unit(0.4))
                                    x1 = px
                                    x2 = x0q + mm2unit(x8 - f_left_margin)
                                    y1 = py
                                    y2 = y1
                                    pen_line = New Pen(Color.Black, mm2unit(0.1))
                                    e.Graphics.DrawLine(pen_line, x1, y1, x2, y2)
                                End If
                            Case PAPER_KIND.B6
                                If Not bNextPage And g_작업환경.거래명세서_b수량합계표시여부 Then
                                    hw = 19
                                    ' B6 right-aligns the quantity total on the y9 row, under the
                                    ' quantity column, which ends at 8 + 70 + 19 = 97 right of
                                    ' x0q.
                                    px = x0q + mm2unit(97)
                                    py = y_margin + mm2unit(y9)
                                    buf = cls작업환경.format_internal_qty(m_수량합계)
                                    type_size = e.Graphics.MeasureString(buf, font공급가액)
                                    px = px - type_size.Width
                                    e.Graphics.DrawString(buf, font공급가액, Brushes.Black, px, py + mm2unit(0.4))
                                End If
                                ' B6 prints 인도인 with the current 작업자명 and a bare 인수인 label 1 below
                                ' y9, 35 apart.
                                buf = "인도인: " & g_작업환경.작업자명
                                px = x0q + mm2unit(1)
                                py = y_margin + mm2unit(y9 + 1)
                                type_size = e.Graphics.MeasureString(buf, font주소)
                                e.Graphics.DrawString(buf, font주소, Brushes.Black, px, py + mm2unit(0.4))
                                buf = "인수인: "
                                px = x0q + mm2unit(36)
                                py = y_margin + mm2unit(y9 + 1)
                                type_size = e.Graphics.MeasureString(buf, font주소)
                                e.Graphics.DrawString(buf, font주소, Brushes.Black, px, py + mm2unit(0.4))
                            Case PAPER_KIND.B7W
                                If Not bNextPage And g_작업환경.거래명세서_b수량합계표시여부 Then
                                    hw = 15
                                    ' B7W right-aligns the quantity total in the quantity column,
                                    ' which spans 89 to 104 right of x0q.
                                    px = x0q + mm2unit(89)
                                    py = y_margin + mm2unit(y9)
                                    buf = cls작업환경.format_internal_qty(m_수량합계)
                                    type_size = e.Graphics.MeasureString(buf, font공급가액)
                                    e.Graphics.DrawString(buf, font공급가액, Brushes.Black, px + mm2unit(hw) - type_size.Width, py + mm2unit(0.4))
                                End If
                                ' B7W prints this receipt line for every slip kind, including 매입.
                                buf = "이 금액을 "
                                ' A nonzero 외상금액 gives 청구. Anything else, including zero, gives
                                ' 영수.
                                If .외상금액 <> 0 Then
                                    buf = buf & " 청구함"
                                Else
                                    buf = buf & " 영수함"
                                End If
                                ' The receipt line is 1 below y9 and 4 right of x0q. 인도인 and 인수인
                                ' follow 7 lower, 35 apart.
                                px = x0q + mm2unit(4)
                                py = y_margin + mm2unit(y9 + 1)
                                type_size = e.Graphics.MeasureString(buf, font영수청구)
                                e.Graphics.DrawString(buf, font영수청구, Brushes.Black, px, py)
                                py = py + mm2unit(4)
                                py = py + mm2unit(3)
                                buf = "인도인: " & g_작업환경.작업자명
                                type_size = e.Graphics.MeasureString(buf, font주소)
                                e.Graphics.DrawString(buf, font주소, Brushes.Black, px, py)
                                buf = "인수인: "
                                px = x0q + mm2unit(39)
                                type_size = e.Graphics.MeasureString(buf, font주소)
                                e.Graphics.DrawString(buf, font주소, Brushes.Black, px, py)
                        End Select

                        ' 결제 내역
                        Select Case m_nPaperKind
                            Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                ' 매입 slips get no payment breakdown.
                                Select Case m전표종류
                                    Case cls전표종류.매입
                                    Case Else
                                        ' The payment breakdown appears only for 매출 with the card
                                        ' option, and not on a continued page. The first line
                                        ' lists 외상 and 현금; the second lists 은행, 카드 and 어음 with
                                        ' their details.
                                        If Not bNextPage And g_작업환경.거래명세서_b카드매출표시여부 Then
                                            px = x0q
                                            ' The block starts with a 0.2 rule at y9. fEndY left
                                            ' room for it here, since y9 was raised by 7 plus two
                                            ' margins when this option is on.
                                            py = y_margin + mm2unit(y9)
                                            hw = x8 - f_left_margin
                                            x1 = px
                                            x2 = x0q + mm2unit(hw)
                                            y1 = py
                                            y2 = y1
                                            pen_line = New Pen(Color.Black, mm2unit(0.2))
                                            e.Graphics.DrawLine(pen_line, x1, y1, x2, y2)
                                            py = py + mm2unit(여백사이즈)
                                            buf = ""
                                            ' Separators go only between parts that are present.
                                            ' The first line reads "외상:<amount>, 현금:<amount>" or
                                            ' just one of the two.
                                            If .외상금액 <> 0 Then
                                                If buf <> "" Then
                                                    buf = buf & ", "
                                                End If
                                                buf = buf & "외상:" & cls작업환경.format_internal(.외상금액)
                                            End If
                                            If .현금금액 <> 0 Then
                                                If buf <> "" Then
                                                    buf = buf & ", "
                                                End If
                                                buf = buf & "현금:" & cls작업환경.format_internal(.현금금액)
                                            End If
                                            ' An empty line is neither drawn nor given its 3.5
                                            ' step.
                                            If buf <> "" Then
                                                e.Graphics.DrawString(buf, font공급가액, Brushes.Black, px, py)
                                                py = py + mm2unit(3.5)
                                            End If
                                            buf = ""
                                            If .은행금액 <> 0 Then
                                                If buf <> "" Then
                                                    buf = buf & ", "
                                                End If
                                                buf = buf & "은행:" & cls작업환경.format_internal(.은행금액)
                                                ' Bank, card and bill entries carry their details in
                                                ' parentheses, e.g. "은행:<amount>(<은행명>:<계좌번호>)".
                                                buf = buf & "(" & .은행명 & ":" & .계좌번호 & ")"
                                            End If
                                            If .카드금액 <> 0 Then
                                                If buf <> "" Then
                                                    buf = buf & ", "
                                                End If
                                                buf = buf & "카드:" & cls작업환경.format_internal(.카드금액)
                                                buf = buf & "(" & .카드명 & ")"
                                            End If
                                            If .어음금액 <> 0 Then
                                                If buf <> "" Then
                                                    buf = buf & ", "
                                                End If
                                                buf = buf & "어음:" & cls작업환경.format_internal(.어음금액)
                                                buf = buf & "(" & .어음번호 & ")"
                                            End If
                                            If buf <> "" Then
                                                e.Graphics.DrawString(buf, font공급가액, Brushes.Black, px, py)
                                                py = py + mm2unit(3.5)
                                            End If
                                            ' A single margin closes the block whether or not any
                                            ' line printed.
                                            py = py + mm2unit(여백사이즈)
                                        End If
                                End Select
                            Case PAPER_KIND.B6
                        End Select

                        ' 하단 전달사항, 합계
                        Select Case m_nPaperKind
                            Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                px = x0q
                                ' The bottom notes start at y9. When the card block is shown, they
                                ' move below it by the same 7 plus two margins.
                                py = y_margin + mm2unit(y9)
                                If g_작업환경.거래명세서_b카드매출표시여부 Then
                                    py = py + mm2unit(7.0 + 여백사이즈 * 2)
                                End If
                                If g_작업환경.거래명세서_하단_전달사항 <> "" Then
                                    hw = x8 - f_left_margin
                                    x1 = px
                                    x2 = x0q + mm2unit(hw)
                                    y1 = py
                                    y2 = y1
                                    pen_line = New Pen(Color.Black, mm2unit(0.2))
                                    e.Graphics.DrawLine(pen_line, x1, y1, x2, y2)
                                    py = py + mm2unit(여백사이즈)
                                    buf = g_작업환경.거래명세서_하단_전달사항
                                    While True
                                        pos_cr = InStr(buf, vbCr)
                                        ' In VB "\n" is the two characters backslash and n, not a
                                        ' line feed, so text can mark breaks with that literal
                                        ' pair. The + 2 used below skips both characters.
                                        pos_lf = InStr(buf, "\n")
                                        ' Notes wrap at hw, which is 115, and step 4 per line. A
                                        ' break mark ends the line even when the text would fit.
                                        type_size = e.Graphics.MeasureString(buf, font하단전달사항)
                                        If pos_cr <> 0 Or pos_lf <> 0 Or type_size.Width > mm2unit(hw) Then
                                            If pos_cr <> 0 Then
                                                ' Example: "A" & vbCr & vbLf & "B" draws "A", then
                                                ' continues with "B" on the next line.
                                                fix_buf = Mid(buf, 1, pos_cr - 1)
                                                If buf.Length > pos_cr Then
                                                    ' A CR followed by LF is consumed as one break. A
                                                    ' lone CR also breaks the line, and a CR at the very
                                                    ' end leaves nothing to print after it.
                                                    If Mid(buf, pos_cr + 1, 1) = vbLf Then
                                                        Next_buf = Mid(buf, pos_cr + 2)
                                                    Else
                                                        Next_buf = Mid(buf, pos_cr + 1)
                                                    End If
                                                Else
                                                    Next_buf = ""
                                                End If
                                            ElseIf pos_lf <> 0 Then
                                                fix_buf = Mid(buf, 1, pos_lf - 1)
                                                ' A literal "\n" pair is removed entirely, and the
                                                ' text after it starts the next line.
                                                Next_buf = Mid(buf, pos_lf + 2)
                                            Else
                                                For idx_row = 1 To buf.Length
                                                    fix_buf = Mid(buf, 1, idx_row)
                                                    type_size = e.Graphics.MeasureString(fix_buf, font하단전달사항)
                                                    If type_size.Width > mm2unit(hw) Then Exit For
                                                Next
                                                idx_row = idx_row - 1
                                                fix_buf = Mid(buf, 1, idx_row)
                                                Next_buf = Mid(buf, idx_row + 1)
                                            End If
                                            e.Graphics.DrawString(fix_buf, font하단전달사항, Brushes.Black, px, py)
                                            py = py + mm2unit(4)
                                            buf = Next_buf
                                        Else
                                            e.Graphics.DrawString(buf, font하단전달사항, Brushes.Black, px, py)
                                            Exit While
                                        End If
                                    End While
                                End If
                                px = x0q
                                py = y_margin + mm2unit(y9)
                                ' y9 was raised by these same amounts when fEndY was set. Adding
                                ' them back puts this rule below the card and notes blocks. The
                                ' figures 7 and 12 plus two margins must match the ones used
                                ' there, or the rule overlaps those blocks.
                                If g_작업환경.거래명세서_b카드매출표시여부 Then
                                    py = py + mm2unit(7.0 + 여백사이즈 * 2)
                                End If
                                If g_작업환경.거래명세서_하단_전달사항 <> "" Then
                                    py = py + mm2unit(12 + 여백사이즈 * 2)
                                End If
                                hw = x8 - f_left_margin
                                x1 = px
                                x2 = x0q + mm2unit(hw)
                                y1 = py
                                y2 = y1
                                ' This rule marks the start of the memo area. When the card and
                                ' notes blocks are shown, it lies below them.
                                e.Graphics.DrawLine(New Pen(Color.Black, mm2unit(0.2)), x1, y1, x2, y2)
                                py = py + mm2unit(여백사이즈)
                                ' The internal memo goes on the first copy only, and the second
                                ' copy gets bottom notes 1 and 2. B7W does this the other way
                                ' round.
                                Select Case page_col
                                    Case 1
                                        buf = .내부전달사항
                                        While True
                                            pos_cr = InStr(buf, vbCr)
                                            pos_lf = InStr(buf, "\n")
                                            type_size = e.Graphics.MeasureString(buf, font하단내부전달)
                                            ' This uses the same break rules as the notes block
                                            ' above, with a 3.5 line step.
                                            If pos_cr <> 0 Or pos_lf <> 0 Or type_size.Width > mm2unit(hw) Then
                                                If pos_cr <> 0 Then
                                                    fix_buf = Mid(buf, 1, pos_cr - 1)
                                                    If buf.Length > pos_cr Then
                                                        If Mid(buf, pos_cr + 1, 1) = vbLf Then
                                                            Next_buf = Mid(buf, pos_cr + 2)
                                                        Else
                                                            Next_buf = Mid(buf, pos_cr + 1)
                                                        End If
                                                    Else
                                                        Next_buf = ""
                                                    End If
                                                ElseIf pos_lf <> 0 Then
                                                    fix_buf = Mid(buf, 1, pos_lf - 1)
                                                    Next_buf = Mid(buf, pos_lf + 2)
                                                Else
                                                    For idx_row = 1 To buf.Length
                                                        fix_buf = Mid(buf, 1, idx_row)
                                                        type_size = e.Graphics.MeasureString(fix_buf, font하단내부전달)
                                                        If type_size.Width > mm2unit(hw) Then Exit For
                                                    Next
                                                    idx_row = idx_row - 1
                                                    fix_buf = Mid(buf, 1, idx_row)
                                                    Next_buf = Mid(buf, idx_row + 1)
                                                End If
                                                e.Graphics.DrawString(fix_buf, font하단내부전달, Brushes.Black, px, py)
                                                py = py + mm2unit(3.5)
                                                buf = Next_buf
                                            Else
                                                e.Graphics.DrawString(buf, font하단내부전달, Brushes.Black, px, py)
                                                Exit While
                                            End If
                                        End While
                                    Case 2
                                        ' Bottom notes 1 and 2 are trimmed, and each is drawn only
                                        ' when non-empty, 3 apart.
                                        buf = Trim(g_작업환경.거래명세서_하단_주석1)
                                        If buf <> "" Then
                                            e.Graphics.DrawString(buf, font하단주석, Brushes.Black, px, py)
                                            py = py + mm2unit(3)
                                        End If
                                        buf = Trim(g_작업환경.거래명세서_하단_주석2)
                                        If buf <> "" Then
                                            e.Graphics.DrawString(buf, font하단주석, Brushes.Black, px, py)
                                            py = py + mm2unit(3)
                                        End If
                                End Select

                                px = x0q
                                ' The receipt text sits at a fixed 180 below the copy top. 매입
                                ' slips leave it empty and draw nothing, but py still moves down
                                ' 6.
                                py = y_margin + mm2unit(180)
                                buf = ""
                                Select Case m전표종류
                                    Case cls전표종류.매입
                                        buf = ""
                                    Case Else
                                        buf = "이 금액을 "
                                        ' The text reads "청구" whenever 외상금액 is nonzero and "영수"
                                        ' otherwise.
                                        If .외상금액 <> 0 Then
                                            buf = buf & "청구"
                                        Else
                                            buf = buf & "영수"
                                        End If
                                        buf = buf & " 함"
                                End Select
                                If buf <> "" Then
                                    e.Graphics.DrawString(buf, font영수청구, Brushes.Black, px, py)
                                End If
                                py = py + mm2unit(4)
                                py = py + mm2unit(2)

                                ' 외상잔액
                                If g_작업환경.거래명세서_b외상잔액표시여부 Then
                                    전잔액 = .외상잔액
                                    ' The before-balance rule here is the same one the B6 and B7W
                                    ' layouts use.
                                    Select Case m전표종류
                                        Case cls전표종류.매입
                                            If .외상금액 <> 0 Then
                                                전잔액 = 전잔액 + .외상금액
                                            End If
                                        Case cls전표종류.매출
                                            If .외상금액 <> 0 Then
                                                전잔액 = 전잔액 - .외상금액
                                            End If
                                    End Select
                                    후잔액 = .외상잔액
                                    ' "외상잔액 없음" prints only when both the before and after
                                    ' balances are zero.
                                    If 전잔액 <> 0 Or 후잔액 <> 0 Then
                                        ' "전체" prints both balances on two lines, "거래후" only the
                                        ' after-balance, and any other value only the
                                        ' before-balance.
                                        Select Case g_작업환경.거래명세서_외상잔액종류
                                            Case "전체"
                                                ' The first label's width is used to place both
                                                ' amount columns.
                                                type_size = e.Graphics.MeasureString("거래 전 외상잔액: ", font외상잔액)
                                                label_w = type_size.Width
                                                e.Graphics.DrawString("거래 전 외상잔액: ", font외상잔액, Brushes.Black, px, py)
                                                e.Graphics.DrawString("거래 후 외상잔액: ", font외상잔액, Brushes.Black, px, py + mm2unit(3))
                                                buf = cls작업환경.format_internal(전잔액) & "원"
                                                buf_after = cls작업환경.format_internal(후잔액) & "원"
                                                type_size = e.Graphics.MeasureString(buf, font외상잔액)
                                                w1 = type_size.Width
                                                type_size = e.Graphics.MeasureString(buf_after, font외상잔액)
                                                w2 = type_size.Width
                                                ' Both amounts are right-aligned by moving the
                                                ' narrower one right by the width difference.
                                                ' Example: widths 20 and 26 shift the first amount
                                                ' by 6 and leave the second in place.
                                                If w1 < w2 Then
                                                    w1 = w2 - w1
                                                    w2 = 0
                                                Else
                                                    w2 = w1 - w2
                                                    w1 = 0
                                                End If
                                                e.Graphics.DrawString(buf, font외상잔액, Brushes.Black, CSng(px + label_w + w1), py)
                                                e.Graphics.DrawString(buf_after, font외상잔액, Brushes.Black, CSng(px + label_w + w2), py + mm2unit(3))
                                                py = py + mm2unit(3) * 2
                                            Case "거래후"
                                                buf = "거래 후 외상잔액: " & cls작업환경.format_internal(후잔액) & "원"
                                                e.Graphics.DrawString(buf, font외상잔액, Brushes.Black, px, py)
                                                py = py + mm2unit(3)
                                            Case Else
                                                buf = "거래 전 외상잔액: " & cls작업환경.format_internal(전잔액) & "원"
                                                e.Graphics.DrawString(buf, font외상잔액, Brushes.Black, px, py)
                                                py = py + mm2unit(3)
                                        End Select
                                    Else
                                        ' This note is drawn without moving py. Nothing below
                                        ' depends on it, because the totals restart at 179.
                                        buf = "외상잔액 없음"
                                        e.Graphics.DrawString(buf, font외상잔액, Brushes.Black, px, py)
                                    End If
                                End If

                                ' 공급가액, 세액, 합계금액
                                py = y_margin + mm2unit(179)
                                ' Labels are right-aligned 0.5 left of x0q + 73. Values are
                                ' right-aligned at 73 + 42 = 115, the table's right edge. Both
                                ' rows start 179 below the copy top.
                                px = x0q + mm2unit(73)
                                first_px = px
                                first_y = py
                                ' In VB And binds tighter than Or, so this reads NOM1 Or (NOM2 And
                                ' page_col = 2 And label option). NOM1 always gets the row labels.
                                ' NOM2 gets them only on the second copy, and only with the 양식지레이블
                                ' option set.
                                If m_nPaperKind = PAPER_KIND.NOM1 Or m_nPaperKind = PAPER_KIND.NOM2 And page_col = 2 And g_작업환경.거래명세서_b양식지레이블_출력여부 Then
                                    ' Labels and values both test page_col = 1 Or b부가세포함, so the
                                    ' 합계 label and its value share a row. That row is 10 below
                                    ' first_y when the supply and tax rows are shown, and first_y
                                    ' otherwise.
                                    If page_col = 1 Or .b부가세포함 Then
                                        buf = "공급가액"
                                        type_size = e.Graphics.MeasureString(buf, font상품제목)
                                        e.Graphics.DrawString(buf, font상품제목, brush문자, px - mm2unit(0.5) - type_size.Width, py)
                                        py = py + mm2unit(5.0)
                                        buf = "세액"
                                        type_size = e.Graphics.MeasureString(buf, font상품제목)
                                        e.Graphics.DrawString(buf, font상품제목, brush문자, px - mm2unit(0.5) - type_size.Width, py)
                                        py = py + mm2unit(5.0)
                                    End If
                                    buf = ""
                                    ' Multi-page slips prefix the total label with the page
                                    ' number, e.g. "2면 합계금액".
                                    If bNextPage Or page_no > 1 Then
                                        buf = buf & CStr(page_no) & "면 "
                                    End If
                                    buf = buf & "합계금액"
                                    type_size = e.Graphics.MeasureString(buf, font상품제목)
                                    e.Graphics.DrawString(buf, font상품제목, brush문자, px - mm2unit(0.5) - type_size.Width, py)
                                End If
                                py = first_y
                                hw = 42
                                ' For a VAT-inclusive slip, the tax is the page total minus the
                                ' supply sum, e.g. 11,000 - 10,000 = 1,000. Otherwise the whole
                                ' total is shown as supply amount and the tax is zero.
                                If .b부가세포함 Then
                                    val공급가액 = sum공급가액
                                    val부가세 = sum합계 - val공급가액
                                Else
                                    val공급가액 = sum합계
                                    val부가세 = 0
                                End If
                                ' The first copy always shows the supply-amount and tax rows. The
                                ' second copy shows them only for a VAT-inclusive slip.
                                If page_col = 1 Or .b부가세포함 Then
                                    ' A zero supply amount leaves its row blank. py still steps 5,
                                    ' so the rows stay level with their labels.
                                    If val공급가액 <> 0 Then
                                        ' A continued page prints that page's own subtotal. The
                                        ' last page prints the slip figure from m_cls전표.
                                        If bNextPage Then
                                            buf = cls작업환경.format_internal(val공급가액)
                                        Else
                                            buf = cls작업환경.format_internal(m_cls전표.공급가액)
                                        End If
                                        type_size = e.Graphics.MeasureString(buf, font공급가액)
                                        px = px + mm2unit(hw) - type_size.Width
                                        e.Graphics.DrawString(buf, font공급가액, Brushes.Black, px, py)
                                    End If
                                    py = py + mm2unit(3.5)
                                    py = py + mm2unit(1.5)
                                    px = first_px
                                    If val부가세 <> 0 Then
                                        If bNextPage Then
                                            buf = cls작업환경.format_internal(val부가세)
                                        Else
                                            buf = cls작업환경.format_internal(m_cls전표.부가세)
                                        End If
                                        type_size = e.Graphics.MeasureString(buf, font공급가액)
                                        px = px + mm2unit(hw) - type_size.Width
                                        e.Graphics.DrawString(buf, font공급가액, Brushes.Black, px, py)
                                    End If
                                    py = py + mm2unit(3.5)
                                    py = py + mm2unit(1.5)
                                End If
                                px = first_px
                                ' The total row is left blank whenever the slip's 합계금액 is zero,
                                ' even on a continued page with a nonzero subtotal.
                                If .합계금액 <> 0 Then
                                    If bNextPage Then
                                        buf = cls작업환경.format_internal(sum합계)
                                    Else
                                        buf = cls작업환경.format_internal(m_cls전표.합계금액)
                                    End If
                                    type_size = e.Graphics.MeasureString(buf, font공급가액)
                                    px = px + mm2unit(hw) - type_size.Width
                                    e.Graphics.DrawString(buf, font공급가액, Brushes.Black, px, py)
                                End If
                                py = py + mm2unit(3.5)
                                py = py + mm2unit(여백사이즈)
                            Case PAPER_KIND.B6
                                ' B6 totals go on the y9 row under the item columns. The amount is
                                ' right-aligned at 152 right of x0q (123 + 29) and the tax or VAT
                                ' label at 178 (152 + 26).
                                py = y_margin + mm2unit(y9)
                                px = x0q + mm2unit(123)
                                hw = 29
                                If bNextPage Then
                                    ' With tax separation, the amount column shows the supply
                                    ' amount, otherwise the full total. This matches the per-row
                                    ' choice between COL_NEXT and ROW_상품.
                                    If g_작업환경.거래명세서_b세액분리표시여부 Then
                                        buf = cls작업환경.format_internal(sum공급가액)
                                    Else
                                        buf = cls작업환경.format_internal(sum합계)
                                    End If
                                ElseIf g_작업환경.거래명세서_b세액분리표시여부 Then
                                    buf = cls작업환경.format_internal(m_cls전표.공급가액)
                                Else
                                    buf = cls작업환경.format_internal(m_cls전표.합계금액)
                                End If
                                type_size = e.Graphics.MeasureString(buf, font공급가액)
                                px = px + mm2unit(hw) - type_size.Width
                                e.Graphics.DrawString(buf, font공급가액, Brushes.Black, px, py)
                                px = x0q + mm2unit(152)
                                hw = 26
                                If g_작업환경.거래명세서_b세액분리표시여부 Then
                                    If bNextPage Then
                                        buf = cls작업환경.format_internal(sum부가세)
                                    Else
                                        buf = cls작업환경.format_internal(m_cls전표.부가세)
                                    End If
                                Else
                                    buf = "VAT포함"
                                    ' The totals line uses the same label rule, tested against the
                                    ' page's tax sum rather than a single row.
                                    If sum부가세 = 0 Then
                                        buf = "VAT별도"
                                    End If
                                End If
                                type_size = e.Graphics.MeasureString(buf, font공급가액)
                                px = px + mm2unit(hw) - type_size.Width
                                e.Graphics.DrawString(buf, font공급가액, Brushes.Black, px, py)
                            Case PAPER_KIND.B7W
                                ' B7W totals also sit under the row columns: the amount's right
                                ' edge is at 155 (131 + 24) and the tax's right edge at 177 (158 +
                                ' 19).
                                py = y_margin + mm2unit(y9)
                                px = x0q + mm2unit(131)
                                hw = 24
                                If bNextPage Then
                                    If g_작업환경.거래명세서_b세액분리표시여부 Then
                                        buf = cls작업환경.format_internal(sum공급가액)
                                    Else
                                        buf = cls작업환경.format_internal(sum합계)
                                    End If
                                ElseIf g_작업환경.거래명세서_b세액분리표시여부 Then
                                    buf = cls작업환경.format_internal(m_cls전표.공급가액)
                                Else
                                    buf = cls작업환경.format_internal(m_cls전표.합계금액)
                                End If
                                type_size = e.Graphics.MeasureString(buf, font공급가액)
                                px = px + mm2unit(hw) - type_size.Width
                                e.Graphics.DrawString(buf, font공급가액, Brushes.Black, px, py)
                                px = x0q + mm2unit(158)
                                hw = 19
                                If g_작업환경.거래명세서_b세액분리표시여부 Then
                                    If bNextPage Then
                                        buf = cls작업환경.format_internal(sum부가세)
                                    Else
                                        buf = cls작업환경.format_internal(m_cls전표.부가세)
                                    End If
                                Else
                                    buf = "VAT포함"
                                    If sum부가세 = 0 Then
                                        buf = "VAT별도"
                                    End If
                                End If
                                type_size = e.Graphics.MeasureString(buf, font공급가액)
                                px = px + mm2unit(hw) - type_size.Width
                                e.Graphics.DrawString(buf, font공급가액, Brushes.Black, px, py)
                                ' The B7W 일금 line is right-aligned at 179 right of x0q and 121
                                ' below the copy top. After page 1 it is replaced by the
                                ' continuation note.
                                py = y_margin + mm2unit(121)
                                px = x0q + mm2unit(179)
                                hw = 90
                                If page_no = 1 Then
                                    buf = "일금" & cls작업환경.format_internal(.합계금액) & "원정"
                                    If .b부가세포함 Then
                                        buf = buf & "(세액포함)"
                                    End If
                                Else
                                    buf = "*** 이전 페이지에서 계속 ***"
                                End If
                                type_size = e.Graphics.MeasureString(buf, font합계금액)
                                px = px - type_size.Width
                                e.Graphics.DrawString(buf, font합계금액, Brushes.Black, px, py)
                                px = x0q + mm2unit(2)
                                py = y_margin + mm2unit(130)
                                ' On B7W, the first copy gets the bottom notes and the second copy
                                ' gets the internal memo.
                                If page_col = 1 Then
                                    buf = g_작업환경.거래명세서_하단_주석1 & "   " & g_작업환경.거래명세서_하단_주석2
                                    e.Graphics.DrawString(buf, font하단주석, Brushes.Black, px, py)
                                Else
                                    buf = .내부전달사항
                                    e.Graphics.DrawString(buf, font하단내부전달, Brushes.Black, px, py)
                                End If
                        End Select

                        ' 최하단: 고객담당, 작업자, 주소, 전화
                        px = x0q
                        Select Case m_nPaperKind
                            Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                ' The NOM footer sits 196 below the copy top. The 고객담당자_전자우편 text
                                ' starts at x0q, and the worker name in parentheses is
                                ' right-aligned at 115, both on footer_y.
                                py = y_margin + mm2unit(196)
                                ' NOM2 sets the footer 1 higher than NOM1.
                                If m_nPaperKind = PAPER_KIND.NOM2 Then
                                    py = py - mm2unit(1)
                                End If
                                ' footer_y lets the worker name return to the e-mail row after the
                                ' e-mail has moved py.
                                footer_y = py
                                buf = Trim(g_작업환경.고객담당자_전자우편)
                                If buf <> "" Then
                                    ' The "고객담당" prefix is added only when the value contains "@";
                                    ' any other text prints unchanged.
                                    If InStr(buf, "@") <> 0 Then
                                        buf = "고객담당: " & buf
                                    End If
                                    e.Graphics.DrawString(buf, font고객담당자, Brushes.Black, px, py)
                                    py = py + mm2unit(3)
                                End If
                                px = x0q
                                py = footer_y
                                Select Case m_nPaperKind
                                    Case PAPER_KIND.NOM1, PAPER_KIND.NOM2
                                        hw = 115
                                    Case PAPER_KIND.B6
                                        hw = 189
                                End Select
                                ' Example: if "(name)" measures 20 wide, it starts 95 right of x0q
                                ' and ends at 115.
                                buf = "(" & g_작업환경.작업자명 & ")"
                                type_size = e.Graphics.MeasureString(buf, font작업자)
                                px = px + mm2unit(hw) - type_size.Width
                                e.Graphics.DrawString(buf, font작업자, Brushes.Black, px, py)
                            Case PAPER_KIND.B6
                                py = y_margin + mm2unit(134)
                                ' The B6 footer is at 134, with 상가명_동 on the left and the phone
                                ' list 118 right of x0q.
                                buf = "주소: " & .상가명_동
                                e.Graphics.DrawString(buf, font고객담당자, Brushes.Black, px, py)
                                px = x0q + mm2unit(118)
                                buf = "전화: "
                                ' The phone list puts 긴급전화 first and 전화 second, joined by ", "
                                ' only when both exist. With neither, just "전화: " is drawn.
                                If .긴급전화 <> "" Then
                                    buf = buf & .긴급전화
                                End If
                                If .전화 <> "" Then
                                    If .긴급전화 <> "" Then
                                        buf = buf & ", "
                                    End If
                                    buf = buf & .전화
                                End If
                                e.Graphics.DrawString(buf, font고객담당자, Brushes.Black, px, py)
                            Case PAPER_KIND.B7W
                                py = y_margin + mm2unit(137)
                                ' B7W prints the slip's 영업담당자 e-mail at 137, then the address row
                                ' 4 lower with the phone list 121 right of x0q.
                                buf = "이메일 : " & .영업담당자_전자우편
                                e.Graphics.DrawString(buf, font고객담당자, Brushes.Black, px, py)
                                py = py + mm2unit(3)
                                py = py + mm2unit(1)
                                buf = "주소: " & .상가명_동
                                e.Graphics.DrawString(buf, font고객담당자, Brushes.Black, px, py)
                                px = x0q + mm2unit(121)
                                buf = "전화: "
                                If .긴급전화 <> "" Then
                                    buf = buf & .긴급전화
                                End If
                                If .전화 <> "" Then
                                    If .긴급전화 <> "" Then
                                        buf = buf & ", "
                                    End If
                                    buf = buf & .전화
                                End If
                                e.Graphics.DrawString(buf, font고객담당자, Brushes.Black, px, py)
                        End Select
                        ' Item sums and the quantity total are collected only while b합계누적 is True.
                        ' It is cleared after the first copy that actually prints, so the second
                        ' copy reuses the same sums instead of adding them a second time.
                        b합계누적 = False
                    End If
                Next
            End With
        Catch ex As Exception
            ' Errors are reported and not rethrown. The row cursor and page flags below still
            ' update from whatever row was reached.
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' These run after the Try, so the shared pens and brush are released whether or not
        ' drawing failed.
        brush문자.Dispose()
        pen검은실선.Dispose()
        pen보통선.Dispose()
        penBold.Dispose()
        pen적색.Dispose()
        pen청색.Dispose()

        ' 현재행을 증가
        m_nCurrentRow = bill_row

        ' m_nCurrentRow, set just above, holds the row where this sheet stopped, so the next
        ' PrintPage resumes there. page_no counts sheets, not copies.
        page_no = page_no + 1
        ' Another PrintPage call is requested only when a break was taken. It is also cleared once
        ' every sheet row has been consumed.
        e.HasMorePages = bNextPage
        ' The row count is read from spread거래명세서 again because sheet was released. Once bill_row
        ' reaches it, the print ends here.
        If bill_row >= spread거래명세서.ActiveSheet.RowCount Then
            e.HasMorePages = False
        End If

    End Sub

End Class
