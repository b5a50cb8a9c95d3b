' Prints one page of an estimate each time the print document raises PrintPage. Each page gets the
' full header, a grid of item rows read from spread견적서's active sheet, and the totals and footer
' boxes, all drawn on e.Graphics. Every position is a fixed offset from base_x and base_y passed
' through mm2unit, so all of these blocks sit in the same place on every page. Item printing
' starts at m_nCurrentRow. m_nCurrentRow and page_no are written back at the end, so the next
' PrintPage call resumes where this one stopped. HasMorePages stays true only when rows remain
' after the item bands reach their vertical limit.
Partial Public Class EstimatePrintForm
    Inherits Form

#Region "인쇄 관련"

    ''' <summary>
    ''' The header, logo, seal and footer are redrawn on every call; only the item rows change
    ''' between pages. The row loop begins at m_nCurrentRow and stops at the sheet's last row or
    ''' when the band position line2 reaches y_end, whichever comes first.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        '정보가 너무 많아서 인쇄하는데 무척 복잡함

        Dim y_end As Single
        ' rs_resize and b_합계 are set to True below on every call, so the quantity accumulation and
        ' the y_end computation run on every page, not just the first.
        Dim rs_resize, b_합계 As Boolean
        Dim b_글자브러시 As New SolidBrush(Color.Black)
        ' Hline holds the lowest y reached by a wrapped item name. The band loop uses it to decide
        ' how many f10-high bands that item row occupies.
        Dim x_시작, y_시작, Hline As Single
        Dim more As Boolean
        Dim c_라벨색 As Color
        Dim b_브러시 As SolidBrush
        ' line2 tracks the current band position in layout figures, not in drawing units. It
        ' starts at ta215 and is compared against y_end to decide when to break the page.
        Dim line2 As Single
        Dim f11 As Font
        Dim f12, h_제목줄 As Single
        ' pn drives the single-pass page loop. ts is reused first as the band counter for the grid
        ' lines and later as the character count when splitting long item names.
        Dim ts, pn As Integer
        Dim x1, x2, y1, y2, ta175, ta320 As Single
        Dim b_폭실선펜 As Pen
        Dim ta110, ta215, rsize As Single
        Dim i1 As Integer
        Dim f10 As Single
        Dim sz As New SizeF
        Dim gGapSize As Single = 2
        Dim tt1, tt2, tt, B3 As String
        Dim x, y, x_MaxSpace, xs, r, tn, nMargin As Single
        Dim c_견적서출력 As Color
        Dim dblQty, dblPrice, dblSupply, dblVat, dblTotal As Double
        Dim cls견적서출력 As cls견적서출력

        ' Format "u" yields a yyyy-MM-dd HH:mm:ss pattern ending in Z. Removing the Z leaves a
        ' plain timestamp, which is appended to the header line when 견적서_b출력일시_표시여부 is set.
        Dim 수량 As String = System.DateTime.Now.ToString("u").Replace("Z", "")

        more = False
        i1 = 0
        b_브러시 = New SolidBrush(Color.Black)
        Dim b_폭굵은펜 As Pen
        Dim b_세로펜 As Pen = New Pen(Color.Black, mm2unit(0.2))
        b_폭실선펜 = New Pen(Color.Black, mm2unit(0.4))
        b_폭굵은펜 = New Pen(Color.Black, mm2unit(0.6))
        ' Colour output is switched on only when the printer reports colour support. The checks
        ' below fall back to black whenever it is off.
        e.PageSettings.Color = e.PageSettings.PrinterSettings.SupportsColor

        c_라벨색 = Color.Blue

        If e.PageSettings.Color = False Then
            c_라벨색 = Color.Black
        End If

        ' Layout positions used below: ta110 and ta175 bound the table from 7 to 195 across. ta215
        ' = 90 is the top of the first data band (grid top 81 plus the 9-high title band). ta320 =
        ' 235 is the lowest the bands may reach.
        ta110 = 7
        ta175 = 195
        ta215 = 90
        ta320 = 235
        b_합계 = True
        rs_resize = True

        ' Height of the gray column-title band at the top of the item grid. Its 9 units plus the
        ' grid top at 81 give the ta215 start of the item rows.
        h_제목줄 = mm2unit(9)
        e.Graphics.Clear(Color.White)

        ' f10 is one item band's height: a gap above, the item-name font size, and a gap below.
        ' For example, if FSIZE_품명 were 4, f10 would be 8, and the grid would hold CInt(145 / 8) =
        ' CInt(18.125) = 18 bands.
        f10 = gGapSize + FSIZE_품명 + gGapSize

        Try
            y_시작 = base_y
            cls견적서출력 = m_견적서출력
            ' The loop runs once with pn = 1, so every pn = 1 test inside it holds.
            For pn = 1 To 1

                ' Resume from the row where the previous page stopped. m_nCurrentRow is updated
                ' from i1 after the Try block.
                i1 = m_nCurrentRow

                ' With m_nPaperKind = 1 the brush and all three pens are set to black. The empty
                ' grid frame is also drawn further down only for this paper kind.
                If m_nPaperKind = 1 Then
                    Select Case pn
                        Case 1
                            c_견적서출력 = Color.Black
                            If e.PageSettings.Color = False Then
                                c_견적서출력 = Color.Black
                            End If
                            b_브러시.Color = c_견적서출력
                            b_세로펜.Color = c_견적서출력
                            b_폭실선펜.Color = c_견적서출력
                            b_폭굵은펜.Color = c_견적서출력
                    End Select
                End If
                ' When m_bValidPrint2 is False, m_strDemoPrint is drawn across the body, 80 below
                ' the page top. It is light pink on colour printers and black otherwise.
                If m_bValidPrint2 = False Then
                    tt = m_strDemoPrint
                    If pn = 1 Then
                        x1 = base_x  '좌상단 X 시작 위치
                        y1 = y_시작 + mm2unit(80)  '좌상단 y 시작위치
                        Dim 색상 As Color
                        색상 = Color.LightPink
                        If e.PageSettings.Color = False Then
                            색상 = Color.Black
                        End If
                        e.Graphics.DrawString(tt, font만상, New SolidBrush(색상), x1, y1)
                    End If
                End If

                If pn = 1 Then

                    '페이지 번호
                    x_시작 = base_x
                    ' The page number is right-aligned so that its right edge sits at 188 from the
                    ' left start. xs keeps its left edge for the overlap test on the header text.
                    x = x_시작 + mm2unit(188)
                    x_MaxSpace = x

                    y = y_시작
                    tt = "페이지: " & Format(page_no, "#,##0")

                    sz = e.Graphics.MeasureString(tt, font출력일시)
                    xs = x - (sz.Width)
                    e.Graphics.DrawString(tt, font출력일시, b_글자브러시, xs, y)
                    x = x_시작

                    '출력일시
                    y = y_시작
                    tt = Application.ProductName & "(" & Application.ProductVersion & ") "
                    If g_작업환경.견적서_b출력일시_표시여부 = True Then
                        tt = tt + 수량
                    End If
                    tt2 = tt

                    ' The estimate date and number are appended in parentheses. If the combined
                    ' text would reach the page number's left edge xs, the shorter tt2 without
                    ' them is printed instead.
                    tt1 = "(" & cls견적서출력.견적일자 & ", " & cls견적서출력.견적번호 & ")"
                    tt = tt & ", " & tt1

                    sz = e.Graphics.MeasureString(tt, font상단주석)

                    If x + (sz.Width) >= xs Then
                        tt = tt2
                    End If

                    e.Graphics.DrawString(tt, font출력일시, b_글자브러시, x, y) 'print right alignment

                    ' The header line advances y by 2.5 plus the gap, although the blocks below
                    ' use absolute positions from y_시작.
                    y = y + mm2unit(2.5)
                    y = y + mm2unit(gGapSize)

                    'title
                    x1 = x_시작 + mm2unit(82)
                    y1 = y_시작 + mm2unit(12)
                    ' The title image is placed 7 below y1, while the "견  적  서" text is drawn at
                    ' y1 and centred over a 38-wide span. The underline at y1 + 7 extends 2.3
                    ' beyond the measured text on each side.
                    e.Graphics.DrawImage(pic견적서.Image, x1, y1 + mm2unit(7), mm2unit(40), mm2unit(10))

                    rsize = 38
                    tt = "견  적  서"
                    sz = e.Graphics.MeasureString(tt, font제목)

                    x2 = x1 + (mm2unit(rsize) - sz.Width) / 2
                    y2 = y1 + mm2unit(7)
                    e.Graphics.DrawString(tt, font제목, b_브러시, x2, y1)
                    e.Graphics.DrawLine(b_폭굵은펜, x2 - mm2unit(2.3), y2, x2 + sz.Width + mm2unit(2.3), y2)

                    ' The logo is optional and is read from logo.gif in the startup folder. The
                    ' bitmap is disposed right after drawing, so the file is released on each
                    ' page. Its size comes from the work-environment settings.
                    m_strLogoFile = Application.StartupPath & "\logo.gif"
                    If System.IO.File.Exists(m_strLogoFile) Then
                        Dim bmp As New Bitmap(m_strLogoFile)
                        e.Graphics.DrawImage(bmp, x_시작 + mm2unit(145), y_시작 + mm2unit(18), mm2unit(g_작업환경.견적서_로고_크기_가로), mm2unit(g_작업환경.견적서_로고_크기_세로))
                        bmp.Dispose()
                    End If

                    '주소줄
                    y1 = y_시작 + mm2unit(30)
                    x1 = x_시작 + mm2unit(7)
                    y2 = y1
                    x2 = x1 + mm2unit(98)
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x2, y2)
                    e.Graphics.DrawLine(b_세로펜, x1 + mm2unit(7), y1 + mm2unit(8), x1 + mm2unit(61), y2 + mm2unit(8))
                    e.Graphics.DrawLine(b_세로펜, x1 + mm2unit(62), y1 + mm2unit(8), x1 + mm2unit(98), y2 + mm2unit(8))

                    y1 = y1 + mm2unit(17)
                    y2 = y1
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x2, y2)

                    y1 = y1 + mm2unit(29)
                    y2 = y1
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x2, y2)

                    '수신
                    y1 = y_시작 + mm2unit(34)
                    x1 = x_시작 + mm2unit(8)
                    e.Graphics.DrawString("수", New Font(서체명_레이블, 4, FontStyle.Bold, GraphicsUnit.Millimeter), b_글자브러시, x1, y1)
                    e.Graphics.DrawString("신", New Font(서체명_레이블, 4, FontStyle.Bold, GraphicsUnit.Millimeter), b_글자브러시, x1, y1 + mm2unit(5))

                    '전화 팩스 줄
                    y1 = y_시작 + mm2unit(30)
                    x1 = x_시작 + mm2unit(14)
                    y2 = y1 + mm2unit(17)
                    x2 = x1
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x2, y2)
                    e.Graphics.DrawLine(b_폭굵은펜, x1 + mm2unit(55), y1, x2 + mm2unit(55), y2)
                    e.Graphics.DrawLine(b_폭굵은펜, x1 + mm2unit(56), y1, x2 + mm2unit(56), y2)
                    e.Graphics.DrawLine(b_세로펜, x1 + mm2unit(66), y1, x2 + mm2unit(66), y2)

                    y1 = y_시작 + mm2unit(32.5)
                    x1 = x_시작 + mm2unit(71)
                    e.Graphics.DrawString("전화", New Font(서체명_레이블, 3.5, FontStyle.Bold, GraphicsUnit.Millimeter), b_글자브러시, x1, y1)
                    e.Graphics.DrawString("팩스", New Font(서체명_레이블, 3.5, FontStyle.Bold, GraphicsUnit.Millimeter), b_글자브러시, x1, y1 + mm2unit(8.5))

                    ' Customer phone and fax are drawn only when non-blank after trimming. The
                    ' labels above are always drawn.
                    If Trim(cls견적서출력.전화) <> "" Then
                        e.Graphics.DrawString(Trim(cls견적서출력.전화), New Font(서체명_데이터, 3, FontStyle.Regular, GraphicsUnit.Millimeter), b_글자브러시, x1 + mm2unit(9), y1)
                    End If
                    If Trim(cls견적서출력.팩스) <> "" Then
                        e.Graphics.DrawString(Trim(cls견적서출력.팩스), New Font(서체명_데이터, 3, FontStyle.Regular, GraphicsUnit.Millimeter), b_글자브러시, x1 + mm2unit(9), y1 + mm2unit(8.5))
                    End If

                    '거래처명
                    y = y_시작 + mm2unit(32)
                    tn = y
                    x = x_시작 + mm2unit(16)
                    rsize = 44
                    tt = Trim(cls견적서출력.거래처명)
                    f11 = font상호
                    f12 = 4
                    tt = Trim(tt)
                    ' The customer name is replaced by m_strDemoPrint only when it is non-blank
                    ' and m_bValidPrint is False; a blank name stays blank.
                    If tt <> "" And m_bValidPrint = False Then
                        tt = m_strDemoPrint
                    End If
                    doDrawText(e, tt, f11, f12, b_글자브러시, x, y, rsize)

                    e.Graphics.DrawString("귀중", New Font(서체명_레이블, 3.5, FontStyle.Regular, GraphicsUnit.Millimeter), b_글자브러시, x_시작 + mm2unit(60), y_시작 + mm2unit(32.5))

                    '참조
                    y = y_시작 + mm2unit(41)
                    x = x_시작 + mm2unit(15)

                    e.Graphics.DrawString("참조:", New Font(서체명_레이블, 3.5, FontStyle.Bold, GraphicsUnit.Millimeter), b_글자브러시, x, y)
                    rsize = 42
                    tt = cls견적서출력.참조인
                    f12 = 3.5
                    f11 = New Font(서체명_데이터, f12, FontStyle.Regular, GraphicsUnit.Millimeter)
                    tt = Trim(tt)
                    doDrawText(e, tt, f11, f12, b_글자브러시, x + mm2unit(10), y, rsize)

                    '견적 정보
                    y = y_시작 + mm2unit(48)
                    tn = y
                    x = x_시작 + mm2unit(8)

                    f11 = New Font(서체명_레이블, 3.5, FontStyle.Bold, GraphicsUnit.Millimeter)
                    e.Graphics.DrawString("견적일자 :", f11, b_글자브러시, x, y + mm2unit(1.25))
                    e.Graphics.DrawString("견적합계 :", f11, b_글자브러시, x, y + mm2unit(6.75))
                    e.Graphics.DrawString("견적건명 :", f11, b_글자브러시, x, y + mm2unit(12.25))
                    e.Graphics.DrawString("유효기간 :", f11, b_글자브러시, x, y + mm2unit(17.75))
                    e.Graphics.DrawString("결제조건 :", f11, b_글자브러시, x, y + mm2unit(23.25))
                    rsize = 68
                    x = x_시작 + mm2unit(27)
                    y = y + mm2unit(1.25)
                    f11 = font거래일자
                    f12 = 3.5
                    tt = cls견적서출력.견적일자
                    ' When the date display flag is off, only the first 8 characters of 견적일자 are
                    ' kept, followed by spaces. The estimate number in parentheses is always
                    ' appended.
                    If g_작업환경.견적서_견적일자_b표시여부 = False Then
                        tt = Mid(cls견적서출력.견적일자, 1, 8) & "    "
                    End If
                    tt = tt & "    (" & cls견적서출력.견적번호 & ")"
                    doDrawText(e, tt, f11, f12, b_글자브러시, x, y, rsize)

                    ' Each value row adds 5.5 minus the font size f12 just passed to doDrawText.
                    ' The rows therefore step using the same f12 that was given for the previous
                    ' value.
                    y = y + mm2unit(5.5 - f12)
                    rsize = 53

                    tt = "\" & cls작업환경.format_internal(cls견적서출력.합계금액)

                    f11 = font합계금액
                    f12 = 4
                    doDrawText(e, tt, f11, f12, b_글자브러시, x, y, rsize)

                    ' y is moved back by f12 so that "(VAT포함)" lines up with the total just drawn.
                    ' It is placed 2 to the right of that total's measured width.
                    y = y + mm2unit(-f12)
                    ' The VAT note is drawn only when 세액 is non-zero, both here and in the
                    ' amount-in-words line at the bottom.
                    If cls견적서출력.세액 <> 0.0 Then
                        sz = e.Graphics.MeasureString(tt, f11)
                        f11 = New Font(서체명_레이블, 3.5, FontStyle.Regular, GraphicsUnit.Millimeter)
                        e.Graphics.DrawString("(VAT포함)", f11, b_글자브러시, x + sz.Width + mm2unit(2), y)
                    End If
                    y = y + mm2unit(5.5)
                    rsize = 68
                    tt = cls견적서출력.견적건명
                    f12 = 4
                    f11 = New Font(서체명_데이터, f12, FontStyle.Regular, GraphicsUnit.Millimeter)
                    doDrawText(e, tt, f11, f12, b_글자브러시, x, y, rsize)

                    y = y + mm2unit(5.5 - f12)
                    rsize = 68
                    tt = cls견적서출력.유효기간
                    f12 = 3
                    f11 = New Font(서체명_데이터, f12, FontStyle.Regular, GraphicsUnit.Millimeter)
                    doDrawText(e, tt, f11, f12, b_글자브러시, x, y, rsize)

                    y = y + mm2unit(5.5 - f12)
                    rsize = 68
                    tt = cls견적서출력.결제조건
                    f12 = 3
                    f11 = New Font(서체명_데이터, f12, FontStyle.Regular, GraphicsUnit.Millimeter)
                    doDrawText(e, tt, f11, f12, b_글자브러시, x, y, rsize)

                    y = y + mm2unit(5.5 - f12)

                    '--------------------------------------------------------------------------------------------------
                    '사업자 등록정보
                    '--------------------------------------------------------------------------------------------------
                    x = x_시작 + mm2unit(109)
                    y = y_시작 + mm2unit(30)
                    x1 = x
                    y1 = y
                    x2 = x + mm2unit(86)
                    y2 = y1
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x2, y2)
                    y1 = y1 + mm2unit(8)
                    y2 = y1
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x2, y2)
                    y1 = y1 + mm2unit(8)
                    y2 = y1
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x2, y2)
                    y1 = y1 + mm2unit(6)
                    y2 = y1
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x2, y2)

                    y1 = y1 + mm2unit(6)
                    y2 = y1
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x2, y2)

                    y1 = y1 + mm2unit(6)
                    y2 = y1
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x2, y2)

                    y1 = y1 + mm2unit(6)
                    y2 = y1
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x2, y2)

                    y1 = y1 + mm2unit(6)
                    y2 = y1
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x2, y2)

                    y1 = y
                    y2 = y1 + mm2unit(46)
                    x2 = x1
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x2, y2)
                    x1 = x + mm2unit(20)
                    x2 = x1
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x2, y2)
                    x1 = x + mm2unit(86)
                    x2 = x1
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x2, y2)

                    '사업자번호
                    y = y_시작 + mm2unit(32.5)
                    x = x_시작 + mm2unit(109)
                    rsize = 20
                    f11 = New Font(서체명_레이블, 3.5, FontStyle.Bold, GraphicsUnit.Millimeter)
                    tt = "사업자번호"
                    sz = e.Graphics.MeasureString(tt, f11)
                    ' Each label is centred in the 20-wide label column as x + (20 − text width) /
                    ' 2. Values start at x + 22, just past the column divider.
                    e.Graphics.DrawString(tt, f11, b_글자브러시, x + ((mm2unit(rsize) - sz.Width) / 2), y)
                    f11 = font상호
                    f12 = 4
                    tt = g_작업환경.회사정보.사업자번호
                    ' Business number, trade name, representative and address all switch to
                    ' m_strDemoPrint when m_bValidPrint is False. Phone and fax are always printed
                    ' as stored.
                    If m_bValidPrint = False Then : tt = m_strDemoPrint : End If
                    e.Graphics.DrawString(tt, f11, b_글자브러시, x + mm2unit(22), y)

                    y = y + mm2unit(8)

                    '상호
                    rsize = 20
                    f11 = New Font(서체명_레이블, 3.5, FontStyle.Bold, GraphicsUnit.Millimeter)
                    tt = "상  호"
                    sz = e.Graphics.MeasureString(tt, f11)
                    e.Graphics.DrawString(tt, f11, b_글자브러시, x + ((mm2unit(rsize) - sz.Width) / 2), y)

                    rsize = 63
                    tt = g_작업환경.회사정보.상호
                    If m_bValidPrint = False Then : tt = m_strDemoPrint : End If
                    ' B3 keeps the possibly substituted trade name. It is used both to find the
                    ' seal image and to print the name, so both follow the same substitution.
                    B3 = tt

                    '인감도장 출력
                    m_str인감File = Application.StartupPath & "\" & B3 & ".gif"
                    If System.IO.File.Exists(m_str인감File) Then
                        Dim bmp As New Bitmap(m_str인감File)
                        e.Graphics.DrawImage(bmp, x + mm2unit(66), y - mm2unit(6), mm2unit(g_작업환경.인감도장_크기_가로), mm2unit(g_작업환경.인감도장_크기_세로))
                        bmp.Dispose()
                    End If
                    f11 = font상호
                    f12 = 4
                    tt = B3
                    doDrawText(e, tt, f11, f12, b_글자브러시, x + mm2unit(22), y, rsize)

                    y = y + mm2unit(7 - f12)
                    '대표
                    rsize = 20
                    f11 = New Font(서체명_레이블, 3.5, FontStyle.Bold, GraphicsUnit.Millimeter)
                    tt = "대표자"
                    sz = e.Graphics.MeasureString(tt, f11)
                    e.Graphics.DrawString(tt, f11, b_글자브러시, x + ((mm2unit(rsize) - sz.Width) / 2), y)
                    tt = g_작업환경.회사정보.대표자
                    If m_bValidPrint = False Then : tt = m_strDemoPrint : End If
                    e.Graphics.DrawString(tt, font대표자, b_글자브러시, x + mm2unit(22), y)

                    y = y + mm2unit(6)

                    ' r saves the address row's y. Restoring it afterwards keeps the phone row
                    ' exactly 6 below the address row, whatever doDrawText does with the longer
                    ' address.
                    r = y

                    '주소
                    rsize = 20
                    f11 = New Font(서체명_레이블, 3.5, FontStyle.Bold, GraphicsUnit.Millimeter)
                    tt = "주  소"
                    sz = e.Graphics.MeasureString(tt, f11)
                    e.Graphics.DrawString(tt, f11, b_글자브러시, x + ((mm2unit(rsize) - sz.Width) / 2), y)
                    rsize = 63
                    f11 = font주소
                    f12 = 3
                    tt = g_작업환경.회사정보.주소
                    If m_bValidPrint = False Then : tt = m_strDemoPrint : End If
                    doDrawText(e, tt, f11, f12, b_글자브러시, x + mm2unit(22), y, rsize)

                    y = r

                    y = y + mm2unit(6)

                    '전화
                    rsize = 20
                    f11 = New Font(서체명_레이블, 3.5, FontStyle.Bold, GraphicsUnit.Millimeter)
                    tt = "전  화"
                    sz = e.Graphics.MeasureString(tt, f11)
                    e.Graphics.DrawString(tt, f11, b_글자브러시, x + ((mm2unit(rsize) - sz.Width) / 2), y)
                    If Trim(g_작업환경.회사정보.전화) <> "" Then
                        f11 = New Font(서체명_데이터, 3, FontStyle.Regular, GraphicsUnit.Millimeter)
                        e.Graphics.DrawString(Trim(g_작업환경.회사정보.전화), f11, b_글자브러시, x + mm2unit(22), y)
                    End If

                    y = y + mm2unit(6)

                    '팩스
                    rsize = 20
                    f11 = New Font(서체명_레이블, 3.5, FontStyle.Bold, GraphicsUnit.Millimeter)
                    tt = "팩  스"
                    sz = e.Graphics.MeasureString(tt, f11)
                    e.Graphics.DrawString(tt, f11, b_글자브러시, x + ((mm2unit(rsize) - sz.Width) / 2), y)
                    If Trim(g_작업환경.회사정보.팩스) <> "" Then
                        f11 = New Font(서체명_데이터, 3, FontStyle.Regular, GraphicsUnit.Millimeter)
                        e.Graphics.DrawString(Trim(g_작업환경.회사정보.팩스), f11, b_글자브러시, x + mm2unit(22), y)
                    End If

                    y = y + mm2unit(6)

                    '담당자
                    rsize = 20
                    f11 = New Font(서체명_레이블, 3.5, FontStyle.Bold, GraphicsUnit.Millimeter)
                    tt = "담당자"
                    sz = e.Graphics.MeasureString(tt, f11)
                    e.Graphics.DrawString(tt, f11, b_글자브러시, x + ((mm2unit(rsize) - sz.Width) / 2), y)

                    f11 = New Font(서체명_데이터, 3, FontStyle.Regular, GraphicsUnit.Millimeter)
                    ' Department and staff name share one row. The department starts at 22 and the
                    ' name at 65, and each is drawn only when non-blank.
                    If Trim(cls견적서출력.자사담당부서) <> "" Then
                        e.Graphics.DrawString(Trim(cls견적서출력.자사담당부서), f11, b_글자브러시, x + mm2unit(22), y)
                    End If
                    If Trim(cls견적서출력.자사담당자) <> "" Then
                        e.Graphics.DrawString(Trim(cls견적서출력.자사담당자), f11, b_글자브러시, x + mm2unit(65), y)
                    End If

                    '상품 목록 틀
                    If m_nPaperKind = 1 Then
                        x = x_시작 + mm2unit(7)
                        y = y_시작 + mm2unit(81)
                        x_MaxSpace = x_시작 + mm2unit(195)
                        x1 = x
                        y1 = y
                        x2 = x_MaxSpace
                        y2 = y1
                        e.Graphics.FillRectangle(New SolidBrush(Color.FromArgb(200, 200, 200)), x1, y1, x2 - x1, h_제목줄)

                        e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x2, y2)
                        e.Graphics.DrawLine(b_폭굵은펜, x1, y1 + h_제목줄, x2, y2 + h_제목줄)

                        ' Grid bottom = grid top + 9 for the title band + f10 × the band count,
                        ' with the band count rounded by CInt. Using this one formula keeps the
                        ' frame, the band lines and the footer box aligned.
                        y2 = y + mm2unit(9) + mm2unit(f10 * CInt((ta320 - ta215) / f10))
                        e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x1, y2)
                        e.Graphics.DrawLine(b_세로펜, x1 + mm2unit(7), y1, x1 + mm2unit(7), y2)
                        e.Graphics.DrawLine(b_세로펜, x1 + mm2unit(88), y1, x1 + mm2unit(88), y2)
                        e.Graphics.DrawLine(b_세로펜, x1 + mm2unit(102), y1, x1 + mm2unit(102), y2)
                        e.Graphics.DrawLine(b_세로펜, x1 + mm2unit(122), y1, x1 + mm2unit(122), y2)
                        e.Graphics.DrawLine(b_세로펜, x1 + mm2unit(146), y1, x1 + mm2unit(146), y2)
                        e.Graphics.DrawLine(b_세로펜, x1 + mm2unit(166), y1, x1 + mm2unit(166), y2)
                        e.Graphics.DrawLine(b_폭굵은펜, x1 + mm2unit(188), y1, x1 + mm2unit(188), y2)
                        x1 = x
                        y1 = y
                        rsize = 7

                        tt = "번"
                        sz = e.Graphics.MeasureString(tt, font상품제목)
                        e.Graphics.DrawString(tt, font상품제목, b_브러시, x1 + ((mm2unit(rsize) - sz.Width) / 2), y1 + mm2unit(1))
                        tt = "호"
                        sz = e.Graphics.MeasureString(tt, font상품제목)
                        e.Graphics.DrawString(tt, font상품제목, b_브러시, x1 + ((mm2unit(rsize) - sz.Width) / 2), y1 + mm2unit(4.5))

                        x1 = x1 + mm2unit(rsize)

                        rsize = 81

                        tt = "품       목"

                        sz = e.Graphics.MeasureString(tt, font상품제목)
                        e.Graphics.DrawString(tt, font상품제목, b_브러시, x1 + ((mm2unit(rsize) - sz.Width) / 2), y1 + mm2unit(3))

                        x1 = x1 + mm2unit(rsize)

                        rsize = 14

                        tt = "수 량"

                        sz = e.Graphics.MeasureString(tt, font상품제목)
                        e.Graphics.DrawString(tt, font상품제목, b_브러시, x1 + ((mm2unit(rsize) - sz.Width) / 2), y1 + mm2unit(3))

                        x1 = x1 + mm2unit(rsize)

                        rsize = 20

                        tt = "단  가"

                        sz = e.Graphics.MeasureString(tt, font상품제목)
                        e.Graphics.DrawString(tt, font상품제목, b_브러시, x1 + ((mm2unit(rsize) - sz.Width) / 2), y1 + mm2unit(3))

                        x1 = x1 + mm2unit(rsize)

                        rsize = 24

                        tt = "공급가액"

                        sz = e.Graphics.MeasureString(tt, font상품제목)
                        e.Graphics.DrawString(tt, font상품제목, b_브러시, x1 + ((mm2unit(rsize) - sz.Width) / 2), y1 + mm2unit(3))

                        x1 = x1 + mm2unit(rsize)

                        rsize = 20

                        tt = "세  액"

                        sz = e.Graphics.MeasureString(tt, font상품제목)
                        e.Graphics.DrawString(tt, font상품제목, b_브러시, x1 + ((mm2unit(rsize) - sz.Width) / 2), y1 + mm2unit(3))

                        x1 = x1 + mm2unit(rsize)

                        rsize = 22

                        tt = "합계금액"
                        sz = e.Graphics.MeasureString(tt, font상품제목)
                        e.Graphics.DrawString(tt, font상품제목, b_브러시, x1 + ((mm2unit(rsize) - sz.Width) / 2), y1 + mm2unit(3))

                        x1 = x1 + mm2unit(rsize)

                        y = y + mm2unit(9)

                        ' One horizontal rule per band. The last band's rule uses the thick pen so
                        ' it closes the frame.
                        For ts = 1 To CInt((ta320 - ta215) / f10)
                            If ts = CInt((ta320 - ta215) / f10) Then

                                e.Graphics.DrawLine(b_폭굵은펜, x, y + mm2unit(f10 * ts), x_MaxSpace, y + mm2unit(f10 * ts))

                            Else

                                e.Graphics.DrawLine(b_세로펜, x, y + mm2unit(f10 * ts), x_MaxSpace, y + mm2unit(f10 * ts))
                            End If
                        Next
                    End If

                    '상품 목록 출력
                    If b_합계 = True Then
                        y_end = ta320 - (8 + gGapSize * 2)
                        b_합계 = False
                    End If
                    line2 = ta215
                    y = y_시작 + mm2unit(ta215)
                    x = x_시작 + mm2unit(7)

                    ' Every cell's text is drawn nMargin below its band top, which is the same gap
                    ' included in f10.
                    nMargin = mm2unit(gGapSize)

                    With spread견적서.ActiveSheet

                        Do While (i1 < .RowCount)
                            ' x_MaxSpace saves the row's left edge so that x can be reset after
                            ' the seven columns are drawn.
                            x_MaxSpace = x
                            rsize = 7
                            tt = CStr(i1 + 1)

                            sz = e.Graphics.MeasureString(tt, font수량)

                            ' The row number is 1-based (i1 + 1) and centred in the 7-wide column.
                            ' The name column then starts 8 further on, one past the divider.
                            e.Graphics.DrawString(tt, font수량, b_글자브러시, x + (mm2unit(rsize) - sz.Width) / 2, y + nMargin)

                            x = x + mm2unit(rsize + 1.0)

                            rsize = 80

                            tt = ""
                            ' 견적서_상품항목1 chooses what goes in brackets before the name (column 1, 2
                            ' or 3), or what is appended after a slash (column 5 or 6). The name
                            ' from column 4 is always included.
                            Select Case g_작업환경.견적서_상품항목1
                                Case "분류명"
                                    tt = "[" & Trim(.Cells(i1, 1).Text) & "]"
                                Case "제조사"
                                    tt = "[" & Trim(.Cells(i1, 2).Text) & "]"
                                Case "모델명"
                                    tt = "[" & Trim(.Cells(i1, 3).Text) & "]"
                            End Select

                            Select Case g_작업환경.견적서_상품항목2
                                Case "품명"
                                    tt = tt + Trim(.Cells(i1, 4).Text)
                                Case Else
                                    tt = tt + Trim(.Cells(i1, 4).Text)
                            End Select

                            Select Case g_작업환경.견적서_상품항목1
                                Case "규격"
                                    tt = tt + "/" + Trim(.Cells(i1, 5).Text)
                                Case "단위"
                                    tt = tt + "/" + Trim(.Cells(i1, 6).Text)
                            End Select

                            tt = Trim(tt)

                            tn = y
                            r = line2

                            sz = e.Graphics.MeasureString(tt, font품명)
                            ' A name too wide for the 80-wide column is raised by 1 so that its
                            ' wrapped lines sit higher in the band.
                            If sz.Width > mm2unit(rsize) Then
                                y = y - mm2unit(1.0)
                            End If

167:
                            ' Wrapping loop: find the longest prefix that fits in rsize, draw it,
                            ' move down one font height and repeat with the rest. It leaves
                            ' through label 20 when the rest fits on one line or is blank.
                            sz = e.Graphics.MeasureString(tt, font품명)
                            If sz.Width > mm2unit(rsize) Then
                                For ts = 1 To tt.Length
                                    tt1 = Mid(tt, 1, ts)
                                    sz = e.Graphics.MeasureString(tt1, font품명)
                                    If sz.Width > mm2unit(rsize) Then
                                        Exit For
                                    End If
                                Next
                                ' The For loop exits on the first prefix that is too wide, so ts −
                                ' 1 is the number of characters that fit. For example, if 12
                                ' characters fit and the 13th overflows, ts ends at 13 and the
                                ' first 12 are drawn.
                                ts = ts - 1
                                tt1 = Mid(tt, 1, ts)
                                tt2 = Mid(tt, ts + 1)
                                e.Graphics.DrawString(tt1, font품명, b_글자브러시, x, y + nMargin)

                                y = y + mm2unit(FSIZE_품명)
                                tt = tt2
                                If Trim(tt) = "" Then
                                    GoTo 20
                                Else
                                    line2 = line2 + FSIZE_품명
                                End If
                            Else
                                e.Graphics.DrawString(tt, font품명, b_글자브러시, x, y + nMargin)
                                GoTo 20
                            End If
                            GoTo 167
20:
                            ' Restoring line2 from r discards the per-line additions made during
                            ' wrapping. The row's height is then recomputed from Hline, the bottom
                            ' of its last printed line.
                            line2 = r
                            Hline = y + mm2unit(FSIZE_품명)
                            x = x + mm2unit(rsize)

                            '수량
                            y = tn
                            rsize = 14
                            ' Each numeric cell's text is passed through cls공통.checknull with "D"
                            ' and then CDbl, and the resulting value is formatted by the cls작업환경
                            ' helpers.
                            dblQty = CDbl(cls공통.checknull(.Cells(i1, 8).Text, "D"))
                            tt = cls작업환경.format_internal_qty(dblQty)
                            ' With 견적서_b수량단위표시여부 set, the unit text from column 6 follows the
                            ' quantity. The result is centred in the 14-wide column.
                            If g_작업환경.견적서_b수량단위표시여부 Then tt = tt + Trim(.Cells(i1, 6).Text)
                            sz = e.Graphics.MeasureString(tt, font수량)
                            e.Graphics.DrawString(tt, font수량, b_글자브러시, x + ((mm2unit(rsize) - sz.Width) / 2), y + nMargin)

                            x = x + mm2unit(rsize)
                            ' m_수량합계 is not reset in this method, so it carries across the pages
                            ' of one print run. It is added to per printed row and is shown only
                            ' on the last page.
                            If rs_resize And g_작업환경.견적서_b수량합계표시여부 Then
                                m_수량합계 += CDbl(cls공통.checknull(.Cells(i1, 8).Text, "D"))
                            End If

                            '단가
                            rsize = 20
                            dblPrice = CDbl(cls공통.checknull(.Cells(i1, 9).Text, "D"))
                            tt = cls작업환경.format_internal_price(dblPrice)
                            sz = e.Graphics.MeasureString(tt, font단가)
                            ' Price and amount columns are right-aligned: the text starts at x +
                            ' (column width − text width).
                            e.Graphics.DrawString(tt, font단가, b_글자브러시, x + (mm2unit(rsize) - sz.Width), y + nMargin)
                            x = x + mm2unit(rsize)

                            '공급가액
                            rsize = 24

                            ' Supply amount and VAT come from the columns named by ROW_상품 and
                            ' COL_NEXT. The stored total comes from column 12.
                            dblSupply = CDbl(cls공통.checknull(.Cells(i1, ROW_상품).Text, "D"))
                            tt = cls작업환경.format_internal(dblSupply)
                            sz = e.Graphics.MeasureString(tt, font금액)
                            e.Graphics.DrawString(tt, font금액, b_글자브러시, x + (mm2unit(rsize) - sz.Width), y + nMargin)
                            x = x + mm2unit(rsize)

                            'VAT
                            rsize = 20

                            dblVat = CDbl(cls공통.checknull(.Cells(i1, COL_NEXT).Text, "D"))
                            tt = cls작업환경.format_internal(dblVat)
                            sz = e.Graphics.MeasureString(tt, font금액)
                            e.Graphics.DrawString(tt, font금액, b_글자브러시, x + (mm2unit(rsize) - sz.Width), y + nMargin)
                            x = x + mm2unit(rsize)

                            '합계금액
                            rsize = 22

                            dblTotal = CDbl(cls공통.checknull(.Cells(i1, 12).Text, "D"))
                            ' When quantity × price equals the supply amount, the total column
                            ' prints the supply amount plus VAT instead of column 12.
                            If dblQty * dblPrice = CDbl(cls공통.checknull(.Cells(i1, ROW_상품).Text, "D")) Then
                                dblTotal = CDbl(cls공통.checknull(.Cells(i1, ROW_상품).Text, "D")) + dblVat
                            End If
                            tt = cls작업환경.format_internal(dblTotal)
                            sz = e.Graphics.MeasureString(tt, font금액)
                            e.Graphics.DrawString(tt, font금액, b_글자브러시, x + (mm2unit(rsize) - sz.Width), y + nMargin)
                            x = x + mm2unit(rsize)

                            x = x_MaxSpace
                            ' The next row starts one band below this row's top, plus one more
                            ' band for each step still above Hline. For example, a single-line
                            ' name ends with Hline = tn + FSIZE_품명 < tn + f10, so the row takes
                            ' one band.
                            y = tn + mm2unit(f10)
                            line2 = line2 + f10

                            Do
                                If y >= Hline Then
                                    Exit Do
                                Else
                                    y = y + mm2unit(f10)
                                    line2 = line2 + f10
                                End If
                            Loop
                            i1 = i1 + 1
                            ' A page break happens only when rows remain and line2 has reached
                            ' y_end. The note is then drawn at the row's left edge, below the last
                            ' row, and i1 already points at the first unprinted row.
                            If i1 < .RowCount And line2 >= y_end Then
                                more = True
                                tt = "*** 다음 페이지에 계속 ***"
                                Dim 다음페이지쪽지 As Font
                                다음페이지쪽지 = New Font(서체명_레이블, 4, FontStyle.Bold, GraphicsUnit.Millimeter)
                                e.Graphics.DrawString(tt, 다음페이지쪽지, New SolidBrush(c_라벨색), x, y + nMargin)
                                Exit Do
                            End If

                        Loop

                    End With

                    '수량 합계
                    If more = False And g_작업환경.견적서_b수량합계표시여부 Then

                        rsize = 29
                        tt = "수량 합계:"
                        sz = e.Graphics.MeasureString(tt, font공급가액)
                        x = x_시작 + mm2unit(rsize) - sz.Width
                        y = y_시작 + mm2unit(ta320 - 3.5 - 1)

                        tt = tt & " " & cls작업환경.format_internal_qty(m_수량합계)
                        e.Graphics.DrawString(tt, font공급가액, b_글자브러시, x, y + mm2unit(0.4))

                        x1 = x
                        x2 = x_시작 + mm2unit(ta175 - ta110)
                        y1 = y
                        y2 = y1
                        Dim p3 As Pen = New Pen(Color.Black, mm2unit(0.1))
                        e.Graphics.DrawLine(p3, x1, y1, x2, y2)

                    End If

                    '맨밑에 견적합계 인쇄
                    x = x_시작 + mm2unit(7)
                    ' The footer boxes start 1 below the grid bottom, using the same ta215 + f10 ×
                    ' CInt(band count) formula as the grid frame.
                    y = y_시작 + mm2unit(ta215 + f10 * CInt((ta320 - ta215) / f10) + 1)
                    x1 = x
                    y1 = y
                    x2 = x1 + mm2unit(98)
                    y2 = y1
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x2, y2)
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1 + mm2unit(28), x2, y2 + mm2unit(28))
                    ' Left footer box, 98 wide by 28 tall: free text fills the 73-wide left part,
                    ' and the 25-wide right part holds the order-confirmation heading above a rule
                    ' 7 down.
                    e.Graphics.DrawLine(b_폭굵은펜, x1 + mm2unit(73), y1 + mm2unit(7), x2, y2 + mm2unit(7))
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x1, y2 + mm2unit(28))
                    e.Graphics.DrawLine(b_폭굵은펜, x1 + mm2unit(73), y1, x1 + mm2unit(73), y2 + mm2unit(28))
                    e.Graphics.DrawLine(b_폭굵은펜, x1 + mm2unit(98), y1, x1 + mm2unit(98), y2 + mm2unit(28))

                    f11 = New Font(서체명_레이블, 3.5, FontStyle.Regular, GraphicsUnit.Millimeter)
                    f12 = 3.5
                    rsize = 73
                    doDrawText(e, cls견적서출력.하단좌측내용, f11, f12, b_글자브러시, x1 + mm2unit(1), y1 + mm2unit(2), rsize)

                    e.Graphics.DrawString("발주확인란", New Font(서체명_레이블, 3.5, FontStyle.Bold, GraphicsUnit.Millimeter), b_글자브러시, x1 + mm2unit(76), y1 + mm2unit(2))

                    ' Right footer box, 86 wide, starting 102 across. Thin rules at 7, 14 and 21
                    ' make three amount rows, and a 20-wide label column covers only those rows.
                    ' The bottom 7 holds the amount in words across the full width.
                    x1 = x + mm2unit(102)
                    y1 = y
                    x2 = x1 + mm2unit(86)
                    y2 = y1
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x2, y2)
                    e.Graphics.DrawLine(b_세로펜, x1, y1 + mm2unit(7), x2, y2 + mm2unit(7))
                    e.Graphics.DrawLine(b_세로펜, x1, y1 + mm2unit(14), x2, y2 + mm2unit(14))
                    e.Graphics.DrawLine(b_세로펜, x1, y1 + mm2unit(21), x2, y2 + mm2unit(21))
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1 + mm2unit(28), x2, y2 + mm2unit(28))
                    e.Graphics.DrawLine(b_폭굵은펜, x1, y1, x1, y2 + mm2unit(28))
                    e.Graphics.DrawLine(b_폭굵은펜, x1 + mm2unit(20), y1, x1 + mm2unit(20), y2 + mm2unit(21))
                    e.Graphics.DrawLine(b_폭굵은펜, x2, y1, x2, y2 + mm2unit(28))

                    e.Graphics.DrawString("공급가액", New Font(서체명_레이블, 3.5, FontStyle.Bold, GraphicsUnit.Millimeter), b_글자브러시, x1 + mm2unit(3), y1 + mm2unit(2))
                    ' rsize = 61, so every amount is right-aligned to 23 + 61 = 84 from the box's
                    ' left edge, 2 inside its 86 width.
                    rsize = 42 + 7 + 12
                    f11 = New Font(서체명_데이터, 4, FontStyle.Regular, GraphicsUnit.Millimeter)
                    tt = "\" & cls작업환경.format_internal(cls견적서출력.공급가액)
                    sz = e.Graphics.MeasureString(tt, f11)
                    e.Graphics.DrawString(tt, f11, b_글자브러시, (x1 + mm2unit(23 + rsize) - sz.Width), y1 + mm2unit(1.5))

                    e.Graphics.DrawString("세     액", New Font(서체명_레이블, 3.5, FontStyle.Bold, GraphicsUnit.Millimeter), b_글자브러시, x1 + mm2unit(3), y1 + mm2unit(9))
                    tt = "\" & cls작업환경.format_internal(cls견적서출력.세액)
                    f11 = New Font(서체명_데이터, 4, FontStyle.Regular, GraphicsUnit.Millimeter)
                    sz = e.Graphics.MeasureString(tt, f11)
                    e.Graphics.DrawString(tt, f11, b_글자브러시, (x1 + mm2unit(23 + rsize) - sz.Width), y1 + mm2unit(8.5))

                    e.Graphics.DrawString("합계금액", New Font(서체명_레이블, 3.5, FontStyle.Bold, GraphicsUnit.Millimeter), b_글자브러시, x1 + mm2unit(3), y1 + mm2unit(16))
                    tt = "\" & cls작업환경.format_internal(cls견적서출력.합계금액)
                    f11 = New Font(서체명_데이터, 4, FontStyle.Regular, GraphicsUnit.Millimeter)
                    sz = e.Graphics.MeasureString(tt, f11)
                    e.Graphics.DrawString(tt, f11, b_글자브러시, (x1 + mm2unit(23 + rsize) - sz.Width), y1 + mm2unit(15.5))

                    f11 = New Font(서체명_데이터, 4, FontStyle.Regular, GraphicsUnit.Millimeter)
                    ' The total in words from cls공통.get한글금액 is wrapped in "일금…정" and centred in
                    ' the box's last row. "(VAT포함)" is added when 세액 is non-zero.
                    tt = "일금" & cls공통.get한글금액(cls견적서출력.합계금액) & "정"
                    If cls견적서출력.세액 <> 0.0 Then tt = tt & "(VAT포함)"
                    sz = e.Graphics.MeasureString(tt, f11)
                    e.Graphics.DrawString(tt, f11, b_글자브러시, x1 + ((x2 - x1 - sz.Width) / 2), y1 + mm2unit(22))

                    y = y + mm2unit(29)
                    x1 = x
                    y1 = y
                    y2 = y1
                    x2 = x1 + mm2unit(187)

                    Dim b_회색 As SolidBrush = New SolidBrush(Color.FromArgb(200, 200, 200))
                    ' A gray band 10 tall and 188 wide sits 1 below the footer boxes, holding the
                    ' centred notes.
                    e.Graphics.FillRectangle(b_회색, x1, y1, x2 - x1 + mm2unit(1), mm2unit(10))

                    '하단 주석
                    f11 = font하단주석
                    f12 = 3
                    tt = Trim(g_작업환경.견적서_하단중앙내용)
                    If tt <> "" Then
                        sz = e.Graphics.MeasureString(tt, f11)
                        e.Graphics.DrawString(tt, f11, b_글자브러시, x1 + (x2 - x1 - sz.Width) / 2, y1 + mm2unit(2))
                        ' y1 moves down by f12 only after a note is printed. If the central note
                        ' is blank, the bank account line takes its place.
                        y1 = y1 + mm2unit(f12)
                    End If

                    tt = Trim(g_작업환경.견적서_하단은행계좌)
                    If tt <> "" Then
                        sz = e.Graphics.MeasureString(tt, f11)
                        e.Graphics.DrawString(tt, f11, b_글자브러시, x1 + (x2 - x1 - sz.Width) / 2, y1 + mm2unit(2))
                        y1 = y1 + mm2unit(f12)
                    End If

                    '고객 담당 이메일
                    y = y + mm2unit(11)
                    tn = y
                    tt = Trim(g_작업환경.고객담당자_전자우편)
                    If tt <> "" Then
                        ' The "고객담당: " prefix is added only when the text contains "@"; other text
                        ' is printed as entered.
                        If InStr(tt, "@") <> 0 Then
                            tt = "고객담당: " + tt
                        End If
                        e.Graphics.DrawString(tt, font고객담당자, b_글자브러시, x, y)
                        y = y + mm2unit(3)
                    End If

                    ' The worker name goes back to the e-mail row's y and is right-aligned so that
                    ' it ends 189 from the left start.
                    x = x_시작
                    y = tn

                    rsize = 189
                    tt = "(" & g_작업환경.작업자명 & ")"
                    sz = e.Graphics.MeasureString(tt, font작업자)
                    x = x + mm2unit(rsize) - sz.Width

                    e.Graphics.DrawString(tt, font작업자, b_글자브러시, x, y)
                    rs_resize = False

                End If

            Next
            cls견적서출력 = Nothing

        Catch ex As Exception
            ' A drawing error is reported through disErrMsg. The bookkeeping after the Try still
            ' runs, so the row index and page number advance as far as the loop got.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Store where this page stopped. The next PrintPage call reads m_nCurrentRow to continue
        ' from the first unprinted row.
        m_nCurrentRow = i1
        page_no = page_no + 1
        e.HasMorePages = more
        ' Once every sheet row has been consumed, printing ends regardless of more.
        If i1 >= spread견적서.ActiveSheet.RowCount Then e.HasMorePages = False

    End Sub

#End Region
End Class
