' Saves the invoice grid to an Excel file, prints or previews it as a paged report, and polls the
' electronic tax invoice service for issue status on a background thread. Printing runs in order:
' process인쇄 sets up the document, pd1_BeginPrint resets page_no, current_row and the data fonts,
' and pd1_PrintPage is raised once per sheet. Because current_row and page_no carry across those
' calls, each page resumes at the first unprinted grid row. Status polling starts in
' process계산서상태수신, and createEBStatusCheckThread copies two grid columns into the shared
' m_arrEBStatusRows on the form's thread before the worker starts, because the worker reads only
' that copy and reaches the form only through Invoke. The Excel save and the report footer both
' depend on g_작업환경.환경설정.valid인증키.
Imports TALBENEX.Common
Imports FarPoint.Win.Spread
Partial Public Class ElectronicDocumentForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A disabled toolbar tool ends the call silently, and a failed key check throws a message
    ''' instead of saving; every failure, including a save error, ends in the Catch and is shown
    ''' through Common.disErrMsg rather than propagating.
    ''' </summary>
    Private Sub process엑셀파일로저장()
        Try
            If Me.ToolbarManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                Dim msg As String
                ' An empty key and a key that fails validation get different messages; both are
                ' thrown so the shared Catch shows them.
                If g_작업환경.인증키 = "" Then
                    msg = _
                        "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbNewLine + _
                        "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    msg = _
                        "잘못된 인증키입니다." + vbNewLine + _
                        "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(msg)
            End If
            ' The name is folder\ScreenId_start_end_today_HH.MM.SS.xls, and Format pads each time
            ' part to two digits, so 9:05:03 becomes 09.05.03; two saves within the same second
            ' produce the same name.
            Dim fn As String = cls작업환경.출력문서폴더 & "\" & ScreenId & "_" & dt시작일자.Value.ToShortDateString & "_" & dt종료일자.Value.ToShortDateString & "_" & System.DateTime.Now.ToShortDateString & "_" & Format(System.DateTime.Now.Hour, "00") & "." & Format(System.DateTime.Now.Minute, "00") & "." & Format(System.DateTime.Now.Second, "00") & ".xls"
            ' Protection is cleared on every sheet before saving and restored afterwards on
            ' screen.
            Dim arrProtect(Me.spread세금계산서.Sheets.Count - 1) As Boolean
            ' Each sheet's Protect flag is recorded by index before it is switched off, so
            ' arrProtect is sized from the same sheet count that the restore loop walks.
            With Me.spread세금계산서
                Dim X As Integer
                For X = 0 To .Sheets.Count - 1
                    arrProtect(X) = .Sheets(X).Protect
                    .Sheets(X).Protect = False
                Next
            End With
            Try
                Me.spread세금계산서.SaveExcel(fn, FarPoint.Win.Spread.Model.IncludeHeaders.RowHeadersCustomOnly)
            Finally
                ' Running in the Finally, the restore puts back every recorded flag even when
                ' SaveExcel throws, so a failed save does not leave the grid unprotected on
                ' screen.
                Dim Y As Integer
                For Y = 0 To arrProtect.Length - 1
                    Me.spread세금계산서.Sheets(Y).Protect = arrProtect(Y)
                Next
            End Try
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "엑셀파일로 저장중 오류가 발생하였습니다.", ex, 0)
        End Try
    End Sub

#Region "인쇄 및 미리보기"
    'util
    Private Function mm2unit(ByVal mm As Double) As Integer
        ' Converts millimetres to print units through cls작업환경.mm2punit, narrowing to Single and
        ' rounding to the nearest Integer with CInt, so fractions of a unit are lost on every
        ' call.
        Return CInt(cls작업환경.mm2punit(CSng(mm)))
    End Function
    Private Function unit2mm(ByVal unit As Double) As Integer
        Return CInt(cls작업환경.punit2mm(CSng(unit)))
    End Function

    ''' <summary>
    ''' Called once before the first page: resets the page counter and grid cursor that
    ''' pd1_PrintPage carries across pages, takes the margins as the drawing origin, and rebuilds
    ''' both data fonts in millimetres, disposing any left from an earlier run.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        With g_작업환경
            Me.base_x = mm2unit(.일반보고서_여백_왼쪽)
            Me.base_y = mm2unit(.일반보고서_여백_위쪽)
        End With
        Me.page_no = 1
        Me.current_row = 0

        Me.FSIZE_자료 = CSng(g_작업환경.일반보고서_자료글꼴_크기)
        If Me.font자료 IsNot Nothing Then Me.font자료.Dispose()
        Me.font자료 = New Font( _
            g_작업환경.일반보고서_자료글꼴_이름, Me.FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter _
        )
        If Me.font자료2 IsNot Nothing Then Me.font자료2.Dispose()
        ' font자료2 is 0.2 mm smaller, so a 3 mm setting gives 2.8 mm; the aggregate view uses it
        ' for its text columns.
        Me.font자료2 = New Font(g_작업환경.일반보고서_자료글꼴_이름, CSng(Me.FSIZE_자료 - 0.2), FontStyle.Regular, GraphicsUnit.Millimeter)
    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

    End Sub

    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)

    End Sub

    ''' <summary>
    ''' Lays out one sheet per call, starting at current_row and advancing it as rows are drawn.
    ''' page_no is incremented on each exit, and pages before FromPage are laid out and discarded
    ''' inside the same call by jumping back to NEXT_PAGE.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim str출력대상 As Integer
        Dim from_page As Integer
        Dim to_page As Integer

        ' PrintRange is stored in an Integer so it can be compared with the enum's numeric values
        ' below.
        str출력대상 = e.PageSettings.PrinterSettings.PrintRange
        from_page = e.PageSettings.PrinterSettings.FromPage
        to_page = e.PageSettings.PrinterSettings.ToPage

        ' For monochrome output a light gray demo brush is used for this page only; process인쇄
        ' sets Color from the printer's SupportsColor.
        Dim pageDemoBrush As Brush = Me.demoBrush
        If e.PageSettings.Color = False Then
            pageDemoBrush = New SolidBrush(Color.LightGray)
        End If

NEXT_PAGE:
        ' The sheet is cleared on every pass, so a page laid out and discarded earlier leaves
        ' nothing behind.
        e.Graphics.Clear(Color.White)

        Dim start_row As Integer = Me.current_row
        Dim sv As SheetView = Me.spread세금계산서.ActiveSheet

        ' PrintRange 0 is AllPages and 2 is SomePages. Rows are laid out when printing
        ' everything, or in SomePages mode for every page up to the last one chosen in
        ' PrintDialog1, and only while rows remain. Pages before the range are cleared below.
        If ((str출력대상 = 0) Or _
                ((str출력대상 = 2) And (page_no <= to_page))) And _
                (start_row < sv.RowCount) Then
            Dim print_width As Double
            ' The layout area is 195 mm wide and 263 mm tall, measured from the left and top
            ' margins held in base_x and base_y.
            print_width = 195
            Dim print_height As Double
            print_height = 263

            ' The title is centred on the middle of the print width, 97.5 mm right of the margin
            ' and 1 mm below it.
            Dim X As Integer = Me.base_x + mm2unit(print_width / 2)
            Dim y As Integer = Me.base_y + mm2unit(1)

            Dim tx As Single = X
            Dim ty As Single = y

            Dim str As String 'print content
            Dim size As SizeF
            Dim fnt As Font

            ' The title is the screen id and a dash, followed by words chosen by the
            ' sales/purchase radio buttons and the aggregate checkbox; for example, sales in
            ' detail mode gives the id followed by "- 세금계산서 발행 내역".
            str = cls공통.getScrId(Me.ScreenId) & "-"
            If Me.rb매입.Checked = True Then
                str = str & " 매입"
            End If
            str = str & " 세금계산서"
            If Me.rb매출.Checked = True Then
                str = str & " 발행"
            End If
            If Me.chk거래처별집계.Checked Then
                str = str & " 집계"
            Else
                str = str & " 내역"
            End If
            size = e.Graphics.MeasureString(str, Me.font제목)
            tx = X - (size.Width / 2)
            e.Graphics.DrawString(str, Me.font제목, Me.brush, tx, ty)

            X = Me.base_x + mm2unit(1)
            y = Me.base_y + mm2unit(10)

            tx = X
            ty = y

            str = "구분:"
            If Me.rb매출.Checked Then
                str = str & " 매출"
            Else
                str = str & " 매입"
            End If
            ' str already holds "구분:" and the type, so it is never empty at these checks, and each
            ' later part is preceded by a comma.
            If Me.m_cls계산서발행대장.조건_검색어 <> "" Then
                If str <> "" Then
                    str = str & ", "
                End If
                str = str & "검색어: " & Me.m_cls계산서발행대장.조건_검색어
            End If
            If str <> "" Then
                str = str & ", "
            End If
            str = str & "자료개수: " & Format(Me.m_cls계산서발행대장.결과_자료개수, "#,##0") & "개"
            str = str & ", 합계금액: " & cls작업환경.format_internal(Me.m_cls계산서발행대장.결과_합계금액) & g_작업환경.화폐단위
            e.Graphics.DrawString(str, Me.font거래처, Me.brush, tx, ty)

            ' The period is right-aligned by subtracting its measured width from the right edge of
            ' the print width.
            str = "기간: " & Me.m_cls계산서발행대장.조건_시작일자.ToShortDateString & "부터 "
            str = str & Me.m_cls계산서발행대장.조건_종료일자.ToShortDateString & "까지"
            size = e.Graphics.MeasureString(str, Me.font거래처)
            tx = (Me.base_x + mm2unit(print_width)) - size.Width
            e.Graphics.DrawString(str, Me.font거래처, Me.brush, tx, ty)

            ty += mm2unit(3.3)
            ty += mm2unit(0.5)
            ' 가로선 그리기
            tx = Me.base_x
            e.Graphics.DrawLine(Me._linePen, tx, ty, tx + mm2unit(print_width), ty)


            ty += mm2unit(1)


            ' The detail layout has ten titles. Columns 1 to 7 are left-aligned text that starts
            ' at arr자료열종료X(i) and wraps at arr자료열종료X(i + 1), so 상호 at index 5 runs from 74 mm to
            ' 111 mm. Columns 8 to 10 are amounts right-aligned to arr자료열시작X(i), ending at 151,
            ' 174 and 194 mm.
            Dim arr자료열제목 As String() = New String() { _
                "발행", _
                "영수", _
                "등록일자", _
                "번호", _
                "사업자번호", _
                "상호", _
                "대표자", _
                "합계금액", _
                "공급가액", _
                "세액" _
            }
            Dim arr자료열시작X As Double() = New Double() { _
                8, 16, 38, 48, 74, 111, 130, 151, 174, 194 _
            }
            Dim arr자료열종료X As Double() = New Double() { _
                1, 8, 16, 38, 48, 74, 111, 130 _
            }

            ' The aggregate layout has seven titles. Columns 1 to 4 are text, so 사업장주소 at index 3
            ' runs from 88 mm to 131 mm, and columns 5 to 7 are amounts right-aligned at 153, 174
            ' and 194 mm.
            Dim arr자료열제목2 As String() = New String() { _
                "사업자번호", _
                "상호", _
                "전화", _
                "사업장주소", _
                "합계금액", _
                "공급가액", _
                "세액" _
            }
            Dim arr자료열시작X2 As Double() = New Double() { _
                24, 64, 88, 131, 153, 174, 194 _
            }
            Dim arr자료열종료X2 As Double() = New Double() { _
                0, 24, 64, 88, 131 _
            }

            Dim arr열제목() As String
            Dim arr열시작X() As Double
            Dim arr열종료X() As Double

            If Me.chk거래처별집계.Checked Then
                arr열제목 = arr자료열제목2
                arr열시작X = arr자료열시작X2
                arr열종료X = arr자료열종료X2
            Else
                arr열제목 = arr자료열제목
                arr열시작X = arr자료열시작X
                arr열종료X = arr자료열종료X
            End If

            Dim X열번호 As Integer
            ' Column titles use the same alignment rule as the data drawn under them, so each
            ' heading lines up with its values.
            For X열번호 = 0 To UBound(arr열시작X)
                str = arr열제목(X열번호)
                If Me.chk거래처별집계.Checked Then
                    Select Case X열번호 + 1
                        Case 1, 2, 3, 4
                            tx = Me.base_x + mm2unit(arr열종료X(X열번호))
                        Case Else
                            size = e.Graphics.MeasureString(str, Me.font자료타이틀)
                            tx = (Me.base_x + mm2unit(arr열시작X(X열번호))) - size.Width
                    End Select
                Else
                    Select Case X열번호 + 1
                        Case 1, 2, 3, 4, 5, 6, 7
                            tx = Me.base_x + mm2unit(arr열종료X(X열번호))
                        Case Else
                            size = e.Graphics.MeasureString(str, Me.font자료타이틀)
                            tx = (Me.base_x + mm2unit(arr열시작X(X열번호))) - size.Width
                    End Select
                End If
                e.Graphics.DrawString(str, Me.font자료타이틀, Me.brush, tx, ty)
            Next

            ty += mm2unit(3.3)
            ty += mm2unit(1)

            ' 가로선 그리기
            tx = Me.base_x
            e.Graphics.DrawLine(Me._linePen, tx, ty, tx + mm2unit(print_width), ty)

            ty += mm2unit(0.5)

            ' Rows start 0.5 mm below the second rule. count_row is how many data_step lines fit,
            ' and end_y is snapped to a whole number of lines; because CInt rounds to nearest,
            ' 1000 units with a step of 60 gives 17 lines, and end_y moves to start_y + 1020.
            Me.start_y = CInt(ty)
            Me.end_y = Me.base_y + mm2unit(print_height)
            Me.data_step = mm2unit(Me.FSIZE_자료 + 0.5)
            Dim count_row As Integer
            count_row = CInt((Me.end_y - Me.start_y) / Me.data_step)
            Me.end_y = Me.start_y + count_row * Me.data_step

            ' 가로선 그리기
            tx = Me.base_x
            ty = Me.end_y
            e.Graphics.DrawLine(Me._linePen, tx, ty, tx + mm2unit(print_width), ty)

            ty += mm2unit(0.5)

            tx = Me.base_x + mm2unit(1)
            str = g_작업환경.회사정보.상호
            ' When the key check fails, or the first three characters of the business number equal
            ' cls환경설정.getZero3, the string from cls환경설정.GetDecodedManSangTable is drawn twice with
            ' fontDemo at fixed offsets below base_y. Those offsets are added without mm2unit, and
            ' the same string also replaces the company name in the footer.
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3 Then
                str = cls환경설정.GetDecodedManSangTable
                e.Graphics.DrawString(str, Me.fontDemo, pageDemoBrush, Me.base_x, CSng(Me.base_y + 292.25))
                e.Graphics.DrawString(str, Me.fontDemo, pageDemoBrush, Me.base_x, CSng(Me.base_y + 876.75))
            End If
            e.Graphics.DrawString(str, Me.font상호, Me.brush, tx, ty)

            tx = (Me.base_x + mm2unit(print_width))

            ' The right-hand footer holds the product name and version, the current time in the
            ' sortable "u" format with its trailing Z removed, and the page number with thousands
            ' separators.
            str = System.Windows.Forms.Application.ProductName & "(" & System.Windows.Forms.Application.ProductVersion & ")"
            str = str & "  " & System.DateTime.Now.ToString("u").Replace("Z", "")
            str = str & "  Page: " & Format(Me.page_no, "#,##0")

            size = e.Graphics.MeasureString(str, Me.font페이지)
            tx = tx - size.Width
            e.Graphics.DrawString(str, Me.font페이지, Me.brush, tx, ty)


            X = Me.base_x + mm2unit(1)
            y = Me.start_y

            Dim i_row As Integer = 0
            ' count_row caps how many grid rows this page may hold, but wrapped rows and the
            ' spacer after every fifth row use extra lines, so the ty >= end_y test below can end
            ' the page sooner.
            count_row = CInt((Me.end_y - Me.start_y) / Me.data_step)

            tx = X
            ty = y
            Do While i_row < count_row
                If Me.current_row >= sv.RowCount Then
                    Exit Do
                End If

                ' py is the row's top, and max_y tracks the lowest line any column reaches after
                ' wrapping, so the next row starts below the tallest cell.
                Dim py As Single = ty
                Dim max_y As Integer = CInt(ty)
                ' The first pass only measures the row; it is drawn in the second pass if it fits.
                Dim bMeasure As Boolean = True

ROW_DRAW:
                ' Each pass walks every column, resetting ty to the row top for each one. With
                ' bMeasure True nothing is drawn, but the same wrapping runs, so the measured
                ' height matches what the second pass draws.
                For X열번호 = 0 To UBound(arr열시작X)
                    ty = py

                    Dim b집계 As Boolean = Me.chk거래처별집계.Checked

                    If (b집계 And (X열번호 + 1 >= 1) And (X열번호 + 1 <= 4)) Or _
                            ((Not b집계) And (X열번호 + 1 >= 1) And (X열번호 + 1 <= 7)) Then
                        tx = Me.base_x + mm2unit(arr열종료X(X열번호))
                        ' A text column may fill the space up to the next entry in arr열종료X, and
                        ' the last text column uses the first amount column's entry; this is why
                        ' that array has one more entry than there are text columns.
                        Dim max_x As Integer = Me.base_x + mm2unit(arr열종료X(X열번호 + 1))

                        If Me.chk거래처별집계.Checked Then
                            Select Case X열번호 + 1
                                Case 1
                                    ' Aggregate text columns read grid column 13, then 14 followed
                                    ' by 15 in parentheses, then 24 and 16.
                                    str = Trim(cls공통.checknull(sv.Cells(current_row, 13).Text, "S"))
                                Case 2
                                    str = Trim(cls공통.checknull(sv.Cells(current_row, 14).Text, "S")) & "(" & Trim(cls공통.checknull(sv.Cells(current_row, 15).Text, "S")) & ")"
                                Case 3
                                    str = Trim(cls공통.checknull(sv.Cells(current_row, 24).Text, "S"))
                                Case 4
                                    str = Trim(cls공통.checknull(sv.Cells(current_row, 16).Text, "S"))
                            End Select
                            fnt = Me.font자료2
                        Else
                            Select Case X열번호 + 1
                                Case 1
                                    ' Grid columns 3 and 2 are printed as O when their text is
                                    ' "True" and left blank for any other text.
                                    str = Trim(cls공통.checknull(sv.Cells(current_row, 3).Text, "S"))
                                    If str = "True" Then str = "O" Else str = ""
                                Case 2
                                    str = Trim(cls공통.checknull(sv.Cells(current_row, 2).Text, "S"))
                                    If str = "True" Then str = "O" Else str = ""
                                Case 3
                                    str = Trim(cls공통.checknull(sv.Cells(current_row, 8).Text, "S"))
                                Case 4
                                    str = Trim(cls공통.checknull(sv.Cells(current_row, 9).Text, "S"))
                                Case 5
                                    str = Trim(cls공통.checknull(sv.Cells(current_row, 13).Text, "S"))
                                Case 6
                                    str = Trim(cls공통.checknull(sv.Cells(current_row, 14).Text, "S"))
                                Case 7
                                    str = Trim(cls공통.checknull(sv.Cells(current_row, 15).Text, "S"))
                            End Select
                            fnt = Me.font자료
                        End If
REDO:
                        ' When the text is wider than max_x - tx, characters are appended one at a
                        ' time until the width is exceeded. The part that fits stays in str, and
                        ' the rest moves to str2, which is handled one data_step lower by jumping
                        ' back to REDO until the remainder fits.
                        size = e.Graphics.MeasureString(str, fnt)

                        Dim str2 As String = ""
                        If size.Width > (max_x - tx) Then
                            Dim i As Integer
                            For i = 1 To str.Length
                                str2 = str2 & Mid(str, i, 1)
                                size = e.Graphics.MeasureString(str2, fnt)
                                If size.Width > (max_x - tx) Then
                                    str2 = Mid(str, i)
                                    str = Mid(str, 1, i - 1)
                                    Exit For
                                End If
                            Next
                        End If


                        If str2 <> "" Then
                            If Not bMeasure Then e.Graphics.DrawString(str, fnt, Me.brush, tx, ty)
                            str = str2
                            ty += Me.data_step
                            GoTo REDO
                        End If
                        If Not bMeasure Then e.Graphics.DrawString(str, fnt, Me.brush, tx, ty)

                    Else
                        ' Amount columns start at j, which is 5 in aggregate mode and 8 in detail
                        ' mode, and read grid columns 19, 20 and 21. Each value is converted with
                        ' CDbl, formatted by format_internal, then right-aligned to the column's
                        ' arr열시작X position.
                        fnt = Me.font자료
                        Dim j As Integer
                        If Me.chk거래처별집계.Checked Then
                            j = 5
                        Else
                            j = 8
                        End If
                        Select Case X열번호 + 1
                            Case j
                                str = cls작업환경.format_internal(CDbl(cls공통.checknull(sv.Cells(current_row, 19).Text, "D")))
                            Case j + 1
                                str = cls작업환경.format_internal(CDbl(cls공통.checknull(sv.Cells(current_row, 20).Text, "D")))
                            Case j + 2
                                str = cls작업환경.format_internal(CDbl(cls공통.checknull(sv.Cells(current_row, 21).Text, "D")))
                        End Select
                        size = e.Graphics.MeasureString(str, fnt)
                        tx = (Me.base_x + mm2unit(arr열시작X(X열번호))) - size.Width

                        Dim max_x As Integer = Me.base_x + mm2unit(arr열시작X(X열번호))
                        If Not bMeasure Then e.Graphics.DrawString(str, fnt, Me.brush, tx, ty)
                    End If

                    If ty > max_y Then
                        max_y = CInt(ty)
                    End If

                Next

                ' A row that would reach past the bottom rule moves to the next page, unless it is
                ' the first row of the page.
                If bMeasure Then
                    ' The first pass ends the page when one more line below the row would pass
                    ' end_y. The i_row > 0 test lets a page's first row be drawn even if it is too
                    ' tall, so the cursor still advances. Otherwise the row top and max_y are
                    ' reset, and the second pass draws.
                    If (max_y + Me.data_step > Me.end_y) And (i_row > 0) Then
                        Exit Do
                    End If
                    bMeasure = False
                    ty = py
                    max_y = CInt(py)
                    GoTo ROW_DRAW
                End If

                ' The next row starts one data_step below the row's lowest line, with an extra
                ' blank step after every fifth row on the page, so after rows 5 and 10 the gap is
                ' two steps.
                i_row += 1
                current_row = current_row + 1

                ty = max_y
                ty += Me.data_step
                If (i_row Mod 5) = 0 Then
                    ty += Me.data_step
                End If
                If ty >= Me.end_y Then
                    Exit Do
                End If
            Loop
        End If

        ' In SomePages mode a page before the range is cleared and the next page is laid out on
        ' the same sheet.
        If (str출력대상 = 2) And (page_no < from_page) Then
            ' With FromPage 3, pages 1 and 2 are each laid out, cleared and counted, and page 3 is
            ' drawn on the sheet actually sent. If the rows run out first, the sheet stays blank.
            e.Graphics.Clear(Color.White)
            If Me.current_row < sv.RowCount Then
                Me.page_no += 1
                GoTo NEXT_PAGE
            End If
        End If

        ' Printing ends once every grid row has been consumed or, in SomePages mode, once the page
        ' just laid out reaches ToPage.
        If Me.current_row >= sv.RowCount Then
            e.HasMorePages = False
        Else
            If (str출력대상 = 2) And (page_no >= to_page) Then
                e.HasMorePages = False
            Else
                e.HasMorePages = True
            End If
        End If

        ' Only a brush created for this page is disposed; the shared demoBrush is kept for later
        ' pages.
        If pageDemoBrush IsNot Me.demoBrush Then pageDemoBrush.Dispose()
        Me.page_no += 1
    End Sub

    ''' <summary>
    ''' With b미리보기 False, the print dialog decides whether to print. With True, the dialog and Print
    ''' are skipped, and the same document is shown in PrintPreviewDialog1, which renders it through
    ''' the document's print events.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        Try
            If Me.ToolbarManager.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub
            Dim b As Boolean = False

            With Me.UltraPrintDocument1
                .DocumentName = ScreenId

                ' The configured printer is applied only when cls인쇄.valid프린터명 accepts it;
                ' otherwise the document keeps its current printer.
                If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then
                    .PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명
                End If

                With .DefaultPageSettings
                    .Landscape = False
                    ' Colour output follows the printer's capability, and pd1_PrintPage reads this
                    ' back through PageSettings.Color to choose the brush for the extra text.
                    .Color = .PrinterSettings.SupportsColor
                End With

                If Not b미리보기 Then
                    With Me.PrintDialog1
                        .AllowSomePages = True
                        .Document = Me.UltraPrintDocument1
                        If .ShowDialog() = DialogResult.OK Then
                            b = True
                        End If
                    End With
                End If

                If b Then
                    .Print()
                End If
            End With

            If b미리보기 Then
                With PrintPreviewDialog1
                    .WindowState = FormWindowState.Maximized
                    .Document = Me.UltraPrintDocument1
                    .ShowDialog()
                End With
            End If
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region

#Region "국세청 전자세금계산서 발행 상태 수신"

    '발행상태 조회 - 목록 사본 (27열, 6열)
    Private Shared m_arrEBStatusRows As List(Of String())

    ''' <summary>
    ''' Runs on a background thread. It reads the copy of the grid that createEBStatusCheckThread
    ''' takes, and places its window through _instance, which must refer to the open form.
    ''' </summary>
    Public Shared Sub threadCheckEBStatus_Method()
        Dim frm As ProgressForm = New ProgressForm
        Dim objEB As EB_CONNECTORLib.EB_Connector
        Dim nRet As Integer '함수 리턴값
        Dim wErrCode As Integer = 0 '에러 코드
        Dim sInitParam As String = ""
        Dim wServiceType As Integer = 1
        Dim wServerType As Integer = 1
        Dim sData As String
        Dim sFlag As String
        Dim nDataSize As Integer = 0

        Dim sBizNo As String
        Dim sUserID As String
        Dim sPasswd As String
        Dim sPubCode As String
        Dim sNTS_soin_code As String
        Dim sSend_soin As String
        Dim sReceive_soin As String
        Dim sStateCode As String
        Dim sStateMsg As String
        Dim sNTS_issueID As String
        Dim sIssueDate As String
        Dim sErrMsg As String
        Dim bESResult As Boolean
        Dim bUpdateResult As Boolean
        ' Each entry holds the issue code at index 0 and the state code at index 1, copied from
        ' grid columns 27 and 6 before the thread started.
        Dim rows As List(Of String()) = m_arrEBStatusRows

        ' The flag stays True until the Finally clears it, marking that a status check is running.
        m_bRunEBStatusCheckThread = True
        Try
        objEB = New EB_CONNECTORLib.EB_Connector

        frm.setMsg("전자세금계산서 상태 수신 중...", False, False)
        ' The form is read and the window shown on the form's thread, which then pumps the window.
        _instance.Invoke(New MethodInvoker(Sub() frm.setRightPostion(_instance.Left, _instance.Top, _instance.Width)))
        _instance.Invoke(New MethodInvoker(AddressOf frm.Show))
        System.Windows.Forms.Application.DoEvents()

        sBizNo = cls공통.checknull(g_작업환경.회사정보.사업자번호, "S").Replace("-", "")
        sUserID = g_작업환경.트러스빌_UserID
        sPasswd = g_작업환경.트러스빌_UserPassword
        sStateCode = ""
        sStateMsg = ""

        'soin_code 국세청 소인코드  1개
        'NTS_issueID 국세 승인번호  1개
        sNTS_soin_code = ""
        sSend_soin = ""
        sReceive_soin = ""
        sNTS_issueID = ""
        sIssueDate = ""


        Dim cls계산서 As cls계산서발행대장 = New cls계산서발행대장(ScreenId)
        bESResult = True
        sPubCode = ""

        ' The server address and port are set once before the loop, and each queried row then
        ' repeats init, query and release.
        Call objEB.EBSetServer(g_작업환경.트러스빌_서버IP, CStr(g_작업환경.트러스빌_서버_전송_PORT))

        Dim X As Integer
        With rows
            For X = 0 To .Count - 1
                sPubCode = cls공통.checknull(.Item(X)(0), "S")
                sStateCode = cls공통.checknull(.Item(X)(1), "S")
                ' Rows with no issue code, or with state code 50 or 99, are skipped, and all
                ' others are queried one at a time.
                If sPubCode <> "" And sStateCode <> "50" And sStateCode <> "99" Then
                    ' The issue code is set on cls계산서 before the update calls, which take the
                    ' remaining values as arguments.
                    cls계산서.발행코드_PubCode = sPubCode

                    wServiceType = 0
                    ' V3EBInit is called again for every queried row, with wServiceType set to 0.
                    nRet = objEB.V3EBInit(sUserID, sPasswd, wServiceType, wServerType, wErrCode, sInitParam)

                    sFlag = "SER_S"
                    sData = ""
                    nDataSize = 0
                    ' The query is an XML document declared as euc-kr that names the user and one
                    ' issue code under docspec 02, and it is sent with the flag SER_S.
                    sData = sData & "<?xml version=""1.0"" encoding=""euc-kr""?>" & vbCrLf
                    sData = sData & "<ebconnector_rule>" & vbCrLf
                    sData = sData & vbTab & "<info userid =""" & sUserID & """/>" & vbCrLf
                    sData = sData & vbTab & "<condition>" & vbCrLf
                    sData = sData & vbTab & vbTab & "<pubcode docspec =""02"">" & vbCrLf
                    sData = sData & vbTab & vbTab & vbTab & "<data>" & sPubCode & "</data>"
                    sData = sData & vbTab & vbTab & "</pubcode>" & vbCrLf
                    sData = sData & "  </condition>" & vbCrLf
                    sData = sData & "</ebconnector_rule>" & vbCrLf

                    nRet = objEB.GetEbillStatus(sData, sFlag, nDataSize, wErrCode, sInitParam)
                    ' The result fields are cleared before parsing, so values from the previous
                    ' row cannot carry over if parsing leaves some of them unset.
                    sStateCode = ""
                    sStateMsg = ""
                    sIssueDate = ""
                    sErrMsg = ""
                    sNTS_soin_code = ""
                    sSend_soin = ""
                    sReceive_soin = ""
                    sNTS_issueID = ""

                    ' Only wErrCode 1 is treated as a response, whose text arrives in sInitParam
                    ' and is parsed by xml_getEbillStatus. Only a successful parse leads to the
                    ' approval-number update, the setting of 국세청승인번호_NTS_ISSUEID and the history
                    ' update.
                    If (wErrCode = 1) Then
                        bESResult = cls계산서.xml_getEbillStatus(sInitParam, _
                            sStateCode, sStateMsg, sIssueDate, sErrMsg, _
                            sNTS_soin_code, sSend_soin, sReceive_soin, sNTS_issueID)
                        If bESResult = True Then
                            bUpdateResult = cls계산서.update국세청승인번호(ScreenId, sNTS_issueID, sNTS_soin_code, sSend_soin, sReceive_soin)
                            cls계산서.국세청승인번호_NTS_ISSUEID = sNTS_issueID
                            bUpdateResult = cls계산서.update상태수신Hist(ScreenId, sNTS_soin_code, sSend_soin, sReceive_soin, sNTS_issueID)
                        End If
                    End If

                    ' sInitParam is released through EBMemFree after every queried row, whatever
                    ' wErrCode was.
                    nRet = objEB.EBMemFree(sInitParam)
                End If
            Next
        End With

        Catch ex As System.Threading.ThreadAbortException
        Catch ex As Exception
            ' An abort from createEBStatusCheckThread is swallowed by the Catch above, and any
            ' other error is reported here.
            Common.disErrMsg(ScreenId, "전자세금계산서 상태 수신중 오류가 발생하였습니다.", ex, 0)
        Finally
            ' A window shown on the form's thread is closed there too.
            If frm.IsHandleCreated Then
                ' A shown window has its handle, and BeginInvoke queues the close on the form's
                ' thread without blocking this one; a window that was never shown is disposed here
                ' directly.
                frm.BeginInvoke(New MethodInvoker(Sub()
                                                      frm.Hide()
                                                      frm.Close()
                                                      frm.Dispose()
                                                  End Sub))
            Else
                frm.Dispose()
            End If
            ' The flag is cleared last, after the window's close has been queued.
            m_bRunEBStatusCheckThread = False
        End Try
    End Sub

    ''' <summary>
    ''' A running worker is aborted and joined before a new copy is built, so a new check does not
    ''' overlap one started here. The copy is made on the form's thread because the worker reads
    ''' only the copy and never the grid.
    ''' </summary>
    Private Sub createEBStatusCheckThread()
        '작업스레드가 이미 존재하면 abort한다.
        If Not m_threadCheckEBStatus Is Nothing Then
            If m_threadCheckEBStatus.IsAlive Then
                m_threadCheckEBStatus.Abort()
                m_threadCheckEBStatus.Join()
            End If
        End If

        Dim rows As New List(Of String())
        With _instance.spread세금계산서.ActiveSheet
            For r As Integer = 0 To .RowCount - 1
                ' Column 27 and column 6 text are copied for each row, in the order the worker
                ' reads them.
                rows.Add(New String() {.Cells(r, 27).Text, .Cells(r, 6).Text})
            Next
        End With
        m_arrEBStatusRows = rows

        m_threadCheckEBStatus = New System.Threading.Thread(AddressOf threadCheckEBStatus_Method)


        With m_threadCheckEBStatus
            ' A background thread does not keep the process alive once the application's
            ' foreground threads have ended.
            .IsBackground = True
            .Start()
        End With
    End Sub

    Private Sub process계산서상태수신()
        ' The check starts only when the electronic invoice setting is on; otherwise nothing
        ' happens.
        If g_작업환경.세금계산서_bEB사용여부 Then
            createEBStatusCheckThread()
        End If
    End Sub
#End Region
End Class
