' Prints the product stock ledger shown in the spread grid, and runs the opening-stock and
' current-stock aggregation behind a progress window. process인쇄 sets up UltraPrintDocument1 from
' the work environment, then either shows the print dialog and prints on OK or opens a maximized
' preview; the pd1_ handlers lay out the pages. pd1_BeginPrint resets the shared print state:
' margins, data font, page number, current row, carried-over cell text and previous class. Each
' pd1_PrintPage call continues from current_row and draws the header, column titles, footer and as
' many rows as fit. Text too wide for its column wraps, and when a page fills mid-row the rest is
' kept in str행자료 so that row is finished on the next page.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

Partial Public Class ProductStockLedgerForm
    Inherits System.Windows.Forms.Form

#Region " 공통 모듈 "
    ''' <summary>
    ''' The print layout reads spread columns 0, 2, 4, 14 and 18, which match the positions of
    ''' 상품분류코드, 상품제조사, 상품명, 상품현재고 and 재고금액 in this list.
    ''' </summary>
    Dim strFieldsArray() As String = {"상품분류코드", "상품분류명", "상품제조사", "상품모델명", "상품명", "상품코드", "상품규격", "상품단위", _
                                  "매입가격세액포함여부", "매입가격", "상품소매출가격", "기초매입가격", "기초재고", "창고명", _
                                  "상품현재고", "실사재고", "조정수량", "조정여부", "재고금액", "상품AS현재고", "상품데모현재고", "상품수탁현재고", _
                                  "상품단종여부", "상품등록일자"}
    Const 행자료_개수 As Integer = 20
    ''' <summary>
    ''' Declared with upper bound 행자료_개수, so it has 21 slots. The printer uses slots 0 to 4, one per
    ''' printed column, to hold wrapped text left over when a page fills in the middle of a row.
    ''' </summary>
    Dim str행자료(행자료_개수) As String

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False

#End Region

#Region " 금지코드 및 모듈변수 선언 "

    Public m_n창고번호 As Integer = 0
    Private m_bDoEvents As Boolean = False
    Private m_cls상품현재고 As New cls상품현재고("")
    Private m_cls실사 As New cls상품실사재고("")
    Private m_cls전표 As New cls전표("")
    Private m_cls상품 As New cls상품마스터("")
    Private m_b기초재고변경됨 As Boolean = False
    Private m_사용권한 As New cls사용권한("")
    Private m_bFirstRun As Boolean = True

#End Region


    ''' <summary>
    ''' With b미리보기 False, the print dialog is shown and the document prints only when the user
    ''' answers OK. With True, no dialog appears and the preview dialog renders the same document
    ''' instead. Any exception is reported through disErrMsg rather than passed on.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)

        Try
            ' Printing is gated by the toolbar's 인쇄 tool, so a disabled button also blocks
            ' keyboard or menu paths that call this method.
            If ToolbarsManager.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub

            Dim bConfirm As Boolean = False
            With UltraPrintDocument1
                .DocumentName = SCR_ID
                ' The configured report printer is applied only when cls인쇄.valid프린터명 accepts it;
                ' otherwise the document keeps its current printer.
                If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then .PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명
                With .DefaultPageSettings
                    .Landscape = False
                    ' Colour output follows what the chosen printer supports. pd1_PrintPage reads
                    ' this flag to pick the watermark brush.
                    .Color = .PrinterSettings.SupportsColor
                End With
                If b미리보기 = False Then
                    With PrintDialog1
                        ' Allowing a page range feeds PrinterSettings.PrintRange, FromPage and
                        ' ToPage, which pd1_PrintPage uses to skip or stop pages.
                        .AllowSomePages = True
                        .Document = UltraPrintDocument1
                        If .ShowDialog() = DialogResult.OK Then bConfirm = True
                    End With
                End If

                If bConfirm = True Then .Print()
            End With

            If b미리보기 = True Then
                With PrintPreviewDialog1
                    .WindowState = FormWindowState.Maximized
                    .Document = UltraPrintDocument1
                    .ShowDialog()
                End With
            End If

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

#Region " 기초재고 및 현재고 집계 "

    '********************************************************************
    ' Name : process기초재고및현재고집계
    ' Desc : 기초재고와 현재재고를 집계하는 Subroutine을 호출한다.
    '
    Private Function process기초재고및현재고집계() As Boolean

        ' 변수 선언부 ==============================================================================

        Dim frmMsg As StatusProgressForm = Nothing                           ' 작업상태 form

        ' =========================================================================== End Of Variables

        Try
            Const conNEXT_MSG_BASE As String = "기초재고 관련 항목이 수정되어 집계작업을 수행하고 있습니다." & vbCrLf & "잠시 기다려주십시오..."

            ' 작업관계 message표시
            frmMsg = New StatusProgressForm
            frmMsg.set제목("작업상태")
            frmMsg.lbMsg.Text = conNEXT_MSG_BASE

            frmMsg.Show()
            ' Lets the progress form paint before the aggregation calls block the UI thread.
            Application.DoEvents()

            '----------------------------------------------------------------------------------------
            ' 기초재고 집계작업
            '----------------------------------------------------------------------------------------
            process기초재고집계()

            '-----------------------------------------------------------------------------------------
            ' 상품현재고 집계작업
            '-----------------------------------------------------------------------------------------
            process현재고집계()

            process기초재고및현재고집계 = True

        Catch ex As Exception
            process기초재고및현재고집계 = False

        Finally

            ' 작업관계 message form 닫기
            If Not frmMsg Is Nothing Then
                ' Hidden before disposal so the window disappears even if disposal is slow; runs
                ' on both the success and the failure path.
                frmMsg.Visible = False
                frmMsg.Dispose()
            End If

        End Try

    End Function

#End Region

#Region " 출력 관련 "

    '출력시 사용하는 변수들..
    Private FSIZE_자료 As Single = 3.2 ' 화면 FONT 크기
    ''' <summary>
    ''' Left and top print origin in print units, taken from the report margins in pd1_BeginPrint.
    ''' Every drawn position is an offset from these.
    ''' </summary>
    Private base_x As Single = 0
    Private base_y As Single = 0
    ''' <summary>
    ''' Index of the next grid row to print. It persists across pd1_PrintPage calls and is not
    ''' advanced for a row that spills onto the next page.
    ''' </summary>
    Private current_row As Integer = 0
    ''' <summary>
    ''' Page counter compared against the print range's FromPage and ToPage; it starts at 1 in
    ''' pd1_BeginPrint.
    ''' </summary>
    Private page_no As Integer = 0

    ''' <summary>
    ''' Class code and name of the last printed group. A change in them marks a group boundary that
    ''' draws a separator or, with per-class printing, ends the page.
    ''' </summary>
    Private m_str이전분류코드 As String = ""
    Private m_str이전분류명 As String = ""

    Private pen As New Pen(System.Drawing.Color.Black)
    Private font1 As New Font("돋움", 2, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font제목 As New Font("굴림", 5, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
    Private font거래처 As New Font("돋움", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font자료타이틀 As New Font("굴림", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font상호 As New Font("돋움", 4, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font페이지 As New Font("돋움", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private fontDemo As New Font("굴림", 50, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private brush As New SolidBrush(Color.Black)
    Private lgBrush As New SolidBrush(Color.LightGray)
    Private demoBrush As New SolidBrush(Color.LightPink)

    ' 자료 줄의 위 끝, 아래 끝과 줄 높이 (출력 단위). 페이지마다 pd1_PrintPage가 다시 정한다.
    Private start_y As Single
    ''' <summary>
    ''' Bottom of the data area, snapped so the area is a whole number of data_step lines tall.
    ''' </summary>
    Private end_y As Single
    Private data_step As Single
    ' 자료 글꼴: 작업환경의 일반보고서 자료글꼴로 인쇄를 시작할 때 만든다.
    Private font자료 As Font

    ''' <summary>
    ''' Positions come back as integers, so every mm offset is rounded to whole print units before
    ''' it is drawn.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        Return cls작업환경.mm2punit(mm)
    End Function

    ''' <summary>
    ''' 인쇄 작업마다 첫 행, 첫 페이지부터 다시 시작한다: 여백, 자료 글꼴, 넘겨 둔 행자료와 이전 분류를 초기화한다.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        ' State is reset here, not in the constructor, so a preview followed by a print, or a
        ' second print, starts from row 0 and page 1 with no leftover wrapped text.
        base_x = mm2unit(g_작업환경.일반보고서_여백_왼쪽)
        base_y = mm2unit(g_작업환경.일반보고서_여백_위쪽)
        For i As Integer = 0 To UBound(str행자료)
            str행자료(i) = ""
        Next
        m_str이전분류코드 = ""
        m_str이전분류명 = ""
        FSIZE_자료 = g_작업환경.일반보고서_자료글꼴_크기
        ' Created in millimetres at the configured size, so FSIZE_자료 also serves as the data line
        ' pitch in pd1_PrintPage.
        font자료 = New Font(g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)
        page_no = 1
        current_row = 0
    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
    End Sub

    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
    End Sub

    ''' <summary>
    ''' Draws one physical page from current_row onward. Pages before FromPage are drawn, cleared
    ''' and redrawn on the same Graphics until the first requested page is reached, so the row
    ''' position stays right. HasMorePages tells the print system whether to call again.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim posx1, posy1, posx2 As Single
        Dim old_posx1, old_posy1 As Single
        Dim org_x, org_y As Single   ' 출력 기준 좌표
        Dim i As Integer
        Dim str_tmp As String
        Dim sz As SizeF

        ' Print range and page limits come from the dialog; in preview, or when All Pages is
        ' chosen, the range is AllPages.
        Dim ranges As Integer = e.PageSettings.PrinterSettings.PrintRange
        Dim i_from_page As Integer = e.PageSettings.PrinterSettings.FromPage
        Dim i_to_page As Integer = e.PageSettings.PrinterSettings.ToPage

        ' On a monochrome page the pink watermark brush is replaced with light gray.
        If Not e.PageSettings.Color = True Then
            demoBrush = New SolidBrush(Color.LightGray)
        End If

NextPage:
        ' Needed because the GoTo NextPage loop reuses the same Graphics for skipped pages, so
        ' earlier drawing must be wiped.
        e.Graphics.Clear(Color.White)

        Dim i_first_row_of_this_page As Integer
        i_first_row_of_this_page = current_row

        With spread상품재고장.ActiveSheet
            ' After the requested page range, or with no rows left, nothing is drawn. A page before
            ' the range is laid out to use up its rows and then cleared at the end.
            If Not (((ranges = PrintRange.AllPages) Or ((ranges = PrintRange.SomePages) And (page_no <= i_to_page))) And i_first_row_of_this_page < .RowCount) Then
                GoTo CloseDocument
            End If

            Dim out_width As Double  ' 출력물 가로길이mm
            ' Page content area in mm: 195 wide and 263 from the top margin to the data bottom.
            ' Columns and the footer are placed inside it.
            out_width = 195
            Dim res_height As Double  ' 출력물 세로길이mm
            res_height = 263

            '제목 출력 기준 좌표
            org_x = base_x + mm2unit(out_width / 2)
            org_y = base_y + mm2unit(1)
            'print할 초기 좌표 & 출력할 한 라인의 문자열
            posx1 = org_x
            posy1 = org_y

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++'
            ' 제목 출력 
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++'
            sz = e.Graphics.MeasureString(SCR_ID, font제목)
            ' The title is centred by subtracting half its measured width from the centre at half
            ' of out_width.
            posx1 = org_x - sz.Width / 2
            e.Graphics.DrawString(SCR_ID, font제목, brush, posx1, posy1)

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++'
            ' 조회기간, 거래처 출력
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++'
            org_x = base_x + mm2unit(1)
            org_y = base_y + mm2unit(10)
            posx1 = org_x
            posy1 = org_y

            str_tmp = ""
            ' Header text is built piece by piece with ", " separators, for example "검색어: abc,
            ' 자료개수: 12개, (위탁출고수량포함)". The last part is added only when consignment-out quantity is
            ' deducted.
            If Trim(ed검색어.Text) <> "" Then
                If str_tmp <> "" Then str_tmp = str_tmp & ", "
                str_tmp = str_tmp & "검색어: " & Trim(ed검색어.Text)
            End If

            If str_tmp <> "" Then str_tmp = str_tmp & ", "
            str_tmp = str_tmp & "자료개수: " & lb자료개수.Text & "개"

            If m_cls상품현재고.조건_b위탁출고수량차감 Then
                str_tmp &= ", (위탁출고수량포함)"
            End If
            e.Graphics.DrawString(str_tmp, font거래처, brush, posx1, posy1)

            '기준일자
            str_tmp = "기준일자: " & dt기준일자.Value.ToShortDateString()
            sz = e.Graphics.MeasureString(str_tmp, font거래처)
            ' The base date is right-aligned to the right edge of the content area.
            posx1 = base_x + mm2unit(out_width) - sz.Width
            e.Graphics.DrawString(str_tmp, font거래처, brush, posx1, posy1)

            posy1 = posy1 + mm2unit(3.3)
            posx1 = base_x + mm2unit(1)
            str_tmp = "재고 평가금액(세액 미포함): " & Me.lb재고금액세액미포함.Text & g_작업환경.화폐단위
            str_tmp = str_tmp & ", 재고 평가금액(세액 포함): " & Me.lb재고금액세액포함.Text & g_작업환경.화폐단위

            e.Graphics.DrawString(str_tmp, font거래처, brush, posx1, posy1)


            posy1 = posy1 + mm2unit(3.3)

            posy1 = posy1 + mm2unit(0.5)
            old_posx1 = base_x
            old_posy1 = posy1
            e.Graphics.DrawLine(pen, old_posx1, posy1, old_posx1 + mm2unit(out_width), old_posy1)

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++'
            '  해당 출력물의 타이틀 출력 
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++'
            posy1 = posy1 + mm2unit(1)

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++'
            ' 타이틀 행 자료출력 
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++'

            Dim str_첫열(), str_둘째열(), str_열번호() As String
            Dim ary_title(4) As String

            ary_title(0) = "분류코드/분류명"
            ary_title(1) = "제조자"
            ary_title(2) = "상품명"
            ary_title(3) = "현재고"
            ary_title(4) = "현재고금액"
            ' Parallel arrays describe the five printed columns: title, type code and spread
            ' column index. C is left-aligned wrapped text, N a quantity and D an amount; N and D
            ' are right-aligned.
            str_첫열 = ary_title
            str_둘째열 = New String() {"C", "C", "C", "N", "D"}
            str_열번호 = New String() {"0", "2", "4", "14", "18"}

            Dim x1(), x2() As Double
            ' x2 holds the right edges in mm and x1 the left edges of the text columns. A text
            ' column j spans from x1(j) to x1(j+1), so column 상품명 runs from 74 to 151 mm.
            x2 = New Double() {48, 74, 151, 164, 194}   'right pos
            x1 = New Double() {1, 48, 74, 151}          'left pos

            For i = 0 To UBound(x2)

                str_tmp = str_첫열(i)
                If str_둘째열(i) = "C" Then '왼쪽정렬
                    posx1 = base_x + mm2unit(x1(i))
                Else
                    '오른쪽정렬(문자열+정수등)
                    sz = e.Graphics.MeasureString(str_tmp, font자료타이틀)
                    posx1 = base_x + mm2unit(x2(i)) - sz.Width
                End If

                e.Graphics.DrawString(str_tmp, font자료타이틀, brush, posx1, posy1)

            Next i

            '다음줄
            posy1 = posy1 + mm2unit(3.3)
            posy1 = posy1 + mm2unit(1)
            old_posy1 = posy1
            posx1 = base_x
            e.Graphics.DrawLine(pen, posx1, posy1, base_x + mm2unit(out_width), old_posy1)  '라인긋기 가로
            posy1 = posy1 + mm2unit(0.5)

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++'
            '  list 출력 
            '   . spread에서 읽어서 출력한다.
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++'
            Dim count As Integer
            Dim max_pos_y As Integer    ' 행은 행자료를 출력하는 중 가장 줄을 많이 차지했던 값

            ' The data area runs from below the title rule down to 263 mm under the top margin.
            start_y = posy1
            end_y = base_y + mm2unit(res_height)
            data_step = mm2unit(FSIZE_자료) ' 자료간의 간격

            ' The line count is rounded, and end_y is reset to a whole multiple of data_step. For
            ' example, a 250-unit gap with a 12-unit step gives CInt(20.83) = 21 lines, and end_y
            ' moves to start_y + 252. The bottom rule then sits at the same place on every page.
            Dim cnt_line As Integer = CInt((end_y - start_y) / data_step)
            end_y = start_y + cnt_line * data_step 'bottom 좌표 조정, 모든 페이지의 아래부분이 동일하게..

            old_posx1 = base_x
            posy1 = end_y
            old_posy1 = posy1
            e.Graphics.DrawLine(pen, old_posx1, posy1, old_posx1 + mm2unit(out_width), old_posy1)

            posy1 = posy1 + mm2unit(0.5)

            posx1 = base_x + mm2unit(1)
            str_tmp = g_작업환경.회사정보.상호
            ' When the licence key check fails, or the business number starts with the value from
            ' cls환경설정.getZero3, a string from cls환경설정 is drawn twice as a large watermark. The
            ' same string also replaces the company name in the footer.
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or
               Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                str_tmp = cls환경설정.GetDecodedManSangTable()
                e.Graphics.DrawString(str_tmp, fontDemo, demoBrush, base_x, base_y + 292.25)
                e.Graphics.DrawString(str_tmp, fontDemo, demoBrush, base_x, base_y + 876.75)
            End If

            e.Graphics.DrawString(str_tmp, font상호, brush, posx1, posy1)

            posx1 = base_x + mm2unit(out_width)
            ' The right footer holds the product name and version, the current time in the
            ' sortable "u" format without its trailing Z, and the page number.
            str_tmp = Application.ProductName & "(" & Application.ProductVersion & ")"
            str_tmp = str_tmp & "  " & Now.ToString("u").Replace("Z", "") & "  Page: " & Format(page_no, "#,##0")

            sz = e.Graphics.MeasureString(str_tmp, font페이지)
            posx1 = posx1 - sz.Width
            e.Graphics.DrawString(str_tmp, font페이지, brush, posx1, posy1)

            '데이타 영역에 데이타 출력 
            posx1 = base_x + mm2unit(1)
            posy1 = start_y
            count = 0
            Dim total_count As Integer = 0
            cnt_line = CInt((end_y - start_y) / data_step)

            Dim b소계 As Boolean = False
            old_posy1 = posy1

            '이전분류명/분류코드
            If chk분류별인쇄.Checked And current_row = 0 Then

                ' On the first row of the job the group trackers are seeded from that row, so the
                ' first row with per-class printing does not count as a boundary.
                m_str이전분류코드 = Trim(.Cells(current_row, 0).Text)
                m_str이전분류명 = Trim(.Cells(current_row, 1).Text)

            End If

            '한 페이지에 들어갈 list수만큼 loop돔.
            While count < cnt_line

                ' The loop ends when the grid is exhausted, when the line budget is used up, or
                ' early at a group change or a spill to the next page.
                If current_row >= .RowCount Then Exit While

                b소계 = False

                Dim str분류정렬기준 As String = Trim(cb분류정렬.Text)

                ' 분류코드별로 보고 싶은 경우 
                If str분류정렬기준 = "분류코드" Then

                    ' Rows whose 상품명 column reads 소계 never start a group. Otherwise a class code
                    ' different from the remembered one marks a new group, and the tracker is
                    ' updated first.
                    If Trim(.Cells(current_row, 4).Text) <> "소계" And m_str이전분류코드 <> Trim(.Cells(current_row, 0).Text) = True Then

                        m_str이전분류코드 = Trim(.Cells(current_row, 0).Text)

                        ' With per-class printing, a new group ends the page without consuming the
                        ' row. Because the tracker already holds the new code, the next page
                        ' starts that row without breaking again.
                        If chk분류별인쇄.Checked Then Exit While

                        ' Without per-class printing, a group change only draws a thin rule above
                        ' the row and restarts the five-row counter.
                        b소계 = True

                        m_str이전분류코드 = Trim(.Cells(current_row, 0).Text)
                        m_str이전분류명 = Trim(.Cells(current_row, 1).Text)


                    End If

                    ' 분류명칭별로 보고 싶은 경우 
                ElseIf str분류정렬기준 = "분류명" Then

                    ' Same boundary test as above, but keyed on class name when sorting by 분류명.
                    If Trim(.Cells(current_row, 4).Text) <> "소계" And m_str이전분류명 <> Trim(.Cells(current_row, 1).Text) = True Then

                        m_str이전분류명 = Trim(.Cells(current_row, 1).Text)

                        If chk분류별인쇄.Checked Then Exit While

                        b소계 = True

                        m_str이전분류코드 = Trim(.Cells(current_row, 0).Text)
                        m_str이전분류명 = Trim(.Cells(current_row, 1).Text)

                    End If
                End If


                ' The group rule is 0.1 mm thick, spans the full width from x1(0) to the last x2,
                ' and sits 0.1 mm above the row.
                If b소계 Then
                    Dim line_소계 As New Pen(System.Drawing.Color.Black, mm2unit(0.1))
                    Dim old_posx As Single = base_x + mm2unit(x1(0))
                    Dim old_posx2 As Single = base_x + mm2unit(x2(UBound(x2)))
                    Dim old_posy As Single = posy1 - mm2unit(0.1)
                    Dim old_posy2 As Single = old_posy
                    e.Graphics.DrawLine(line_소계, old_posx, old_posy, old_posx2, old_posy2)
                    line_소계.Dispose()
                    total_count = 0
                End If

                old_posy1 = posy1

                max_pos_y = CInt(posy1)

                Dim is_next_page As Boolean = False
                Dim b행자료존재 As Boolean = False
                ' If any column still holds text carried over from the previous page, the row is a
                ' continuation. Only the carried-over text is printed, and every other column
                ' stays blank.
                For j As Integer = 0 To UBound(x2)
                    If Not str행자료(j) = "" Then
                        b행자료존재 = True
                        Exit For
                    End If
                Next

                For j As Integer = 0 To UBound(x2)
                    posy1 = old_posy1

                    ' 출력 01. 문자열 출력할 경우...
                    If str_둘째열(j) = "C" Then '왼쪽정렬

                        posx1 = base_x + mm2unit(x1(j))
                        posx2 = base_x + mm2unit(x1(j + 1))

                        ' Carried-over text takes priority over reading the grid again, so a
                        ' wrapped cell resumes where it stopped.
                        If Not str행자료(j) = "" Then
                            str_tmp = str행자료(j)
                        Else
                            str_tmp = ""

                            If Not b행자료존재 Then
                                str_tmp = Trim(cls공통.checknull(.Cells(current_row, CInt(str_열번호(j))).Text, "S"))

                                '=================================================================
                                ' Spread의 첫번째열은 [분류코드/분류명]으로서 두 개의 값이  "/"로 구분되어 있습니다.
                                ' 어떤 경우에는 "/"로 구분되어묶어서 출력되지만 어떤경우에는 코드 따로 명칭 따로 
                                ' 출력하도록 되어 있습니다. 이에 다음을 수정합니다. 
                                '=================================================================
                                Select Case str_열번호(j)

                                    Case "0"

                                        ' Column 0 prints as code/name, for example "A01/Food",
                                        ' but only when both parts are non-empty; otherwise the
                                        ' code alone is printed.
                                        If str_tmp <> "" And Trim(cls공통.checknull(.Cells(current_row, 1).Text, "S")) <> "" Then

                                            str_tmp = str_tmp & "/" & Trim(cls공통.checknull(.Cells(current_row, 1).Text, "S"))

                                        End If

                                End Select


                            End If
                        End If
                    Else ' 출력 02. 숫자 출력할 경우 

                        If Not b행자료존재 Then
                            '그 외항목들
                            str행자료(j) = ""
                            ' Numeric columns are drawn only on a row's first appearance and are
                            ' right-aligned at x2(j); on a continuation page they stay empty.
                            ' Quantities use format_internal_qty and amounts use format_internal.
                            If str_둘째열(j) = "N" Then  '수량
                                str_tmp = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(.Cells(current_row, CInt(str_열번호(j))).Text, "D")))
                            Else '금액
                                str_tmp = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(current_row, CInt(str_열번호(j))).Text, "D")))
                            End If

                            sz = e.Graphics.MeasureString(str_tmp, font자료)
                            posx1 = base_x + mm2unit(x2(j)) - sz.Width
                            posx2 = base_x + mm2unit(x2(j))

                            e.Graphics.DrawString(str_tmp, font자료, brush, posx1, posy1)

                        End If
                        ' Numbers never wrap, so they skip the wrapping loop.
                        GoTo NextWord

                    End If


                    '문자열 출력일 경우, 같은 행의 출력중 이전 열보다 다음열의 값이 길때의 처리를 한다....
                    Do While True
                        ' Wraps text character by character. If the prefix first grows wider than
                        ' the column at character k, the first k-1 characters are drawn and the
                        ' rest moves one data_step down. For example, when the 7th character
                        ' overflows a 10-character value, 6 are drawn and 4 continue on the next
                        ' line.
                        sz = e.Graphics.MeasureString(str_tmp, font자료)

                        Dim tmp_str As String = ""
                        Dim k As Integer
                        If sz.Width > posx2 - posx1 Then
                            For k = 1 To str_tmp.Length
                                tmp_str = tmp_str & Mid(str_tmp, k, 1)
                                sz = e.Graphics.MeasureString(tmp_str, font자료)
                                If sz.Width > posx2 - posx1 Then
                                    tmp_str = Mid(str_tmp, k)
                                    str_tmp = Mid(str_tmp, 1, k - 1)
                                    Exit For
                                End If
                            Next
                        End If

                        e.Graphics.DrawString(str_tmp, font자료, brush, posx1, posy1)

                        ' A column is finished once nothing remains to wrap, and its carry-over
                        ' slot is cleared.
                        If tmp_str = "" Then
                            str행자료(j) = ""
                            GoTo NextWord
                        End If
                        posy1 = posy1 + data_step
                        ' When the next line would reach the bottom, the remaining text is saved
                        ' for the next page and the whole row is marked as spilling over.
                        If posy1 >= end_y Then
                            str행자료(j) = tmp_str
                            is_next_page = True
                            GoTo NextWord
                        End If

                        str_tmp = tmp_str
                    Loop

NextWord:
                    ' max_pos_y tracks the lowest line reached by any column, so the next row
                    ' starts below the tallest wrapped cell.
                    If posy1 > max_pos_y Then
                        max_pos_y = CInt(posy1)
                    End If
                Next j

                ' A spilling row ends the page without advancing current_row, so the next page
                ' prints the same row's leftover text.
                If is_next_page = True Then
                    GoTo CloseDocument
                End If

                count = count + 1
                current_row = current_row + 1
                total_count = total_count + 1
                posy1 = max_pos_y
                ' The next row starts one data_step below the deepest line the current row used.
                posy1 = posy1 + data_step

                ' With horizontal rules enabled, a thin line is drawn under every fifth row of the
                ' current group. It spans from the 상품명 column to the right edge, and total_count
                ' restarts at each group rule.
                If (chk가로줄인쇄.Checked And (total_count Mod 5 = 0)) Then '5줄마다 체크

                    Dim line_소계 As New Pen(System.Drawing.Color.Black, mm2unit(0.1))
                    Dim old_posx As Single = base_x + mm2unit(x1(2))
                    Dim old_posx2 As Single = base_x + mm2unit(x2(UBound(x2)))
                    Dim old_posy As Single = posy1 - mm2unit(0.1)
                    Dim old_posy2 As Single = old_posy

                    e.Graphics.DrawLine(line_소계, old_posx, old_posy, old_posx2, old_posy2)
                    line_소계.Dispose()
                End If

                ' A row that pushed the pen past the data bottom ends the page, even though the
                ' line budget would allow more.
                If posy1 >= end_y Then
                    GoTo CloseDocument
                End If

            End While

CloseDocument:

        End With

        ' No more pages once every row is printed, or once the page just drawn is ToPage of a page
        ' range. For a range of 3 to 4, pages 1 and 2 are drawn and cleared here, page 3 is sent,
        ' and the next call sends page 4 and stops.
        If current_row >= spread상품재고장.ActiveSheet.RowCount OrElse (ranges = PrintRange.SomePages And page_no >= i_to_page) Then
            e.HasMorePages = False
        Else
            e.HasMorePages = True
        End If

        ' Counted after the decision above, so the skip test below compares FromPage against the
        ' number of the next page.
        page_no = page_no + 1
        ' A page before i_from_page is not sent: the next page is drawn on the same sheet.
        If ranges = PrintRange.SomePages And page_no <= i_from_page Then
            e.Graphics.Clear(Color.White)
            If e.HasMorePages Then GoTo NextPage
        End If

    End Sub

#End Region

#Region " Constructor and Destructor "

    '******************************************************************************************
    ' Name : Constructor
    ' Desc :
    '
    Public Sub New()
        MyBase.New()
        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region " Windows Form 디자이너에 필요합니다. "

    'NOTE: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents chk분류명 As System.Windows.Forms.CheckBox
    Friend WithEvents chk규격 As System.Windows.Forms.CheckBox
    Friend WithEvents chk재고금액 As System.Windows.Forms.CheckBox
    Friend WithEvents chk모델명 As System.Windows.Forms.CheckBox
    Friend WithEvents spread상품재고장 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread상품재고장_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

#End Region
End Class
