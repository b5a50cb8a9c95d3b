' Prints the product grid as a paged report and opens the related management forms,
' stock-aggregation jobs and report windows from the toolbar. process인쇄 sets up
' UltraPrintDocument1 and shows either the print dialog or the preview. pd1_PrintPage then lays
' out the pages one after another from the rows of spread상품마스터's active sheet. current_row,
' page_no and str행자료 are kept between page calls, so each page resumes at the row, or the wrapped
' leftover text, where the previous page stopped. Load sets m_bDoEvents only after initForm
' succeeds, and every event handler checks that flag first.
Imports FarPoint.Win.Spread

Partial Public Class ProductMasterForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

        '초기화 코드를 InitializeComponent() 호출 뒤에 추가하십시오.

    End Sub

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only the designer's component container is disposed here, and only when called with
        ' disposing True; the base form disposes its own controls afterwards.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region " 코드 분할:  매개변수"
    Public m_strCallerID As String = ""
#End Region

#Region " 코드 분할:  Common class 사용을 위한 클래스 변수 선언 "
    ''' <summary>
    ''' Set to True by Load just before the form closes itself after initForm fails or throws.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
#End Region

#Region " 코드 분할:  필드 변수 선언 "
    Private m_str검색어 As String = ""
    ''' <summary>
    ''' Gate for the grid, button and toolbar handlers: False while Load runs initForm, and it stays
    ''' False if initialization failed, so events fired during setup do nothing.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    ''' <summary>
    ''' Holds the search conditions (조건_분류코드, 조건_분류명) shown in the printed header and the 상품코드
    ''' passed to several report forms.
    ''' </summary>
    Private m_cls상품 As New cls상품마스터("")
    Private m_cls바코드 As New cls상품바코드("")

    Private m_사용권한 As New cls사용권한("")
    Private m_b기초재고수정권한 As Boolean = False
    Public m_b기초재고변경됨 As Boolean = False

#End Region

#Region " 코드 분할:  상품마스터 관련 변수"
    Private strArrayFields As String() = {"상품분류명", _
                                    "상품코드", _
                                    "상품제조사", _
                                    "상품모델명", _
                                    "상품명", _
                                    "상품규격", _
                                    "상품단위", _
                                    "상품설명", _
                                    "매입가격세액포함", _
                                    "매입가격", _
                                    "매출가격세액포함", _
                                    "상품도매출가격", _
                                    "상품소매출가격", _
                                    "매출가격3", _
                                    "매출가격4", _
                                    "매출가격5", _
                                    "기초매입가격", _
                                    "기초재고", _
                                    "상품현재고", _
                                    "상품분류코드", _
                                    "ID"}
#End Region

#Region " 코드 분할:  상품마스터 관련 변수"
    Private strFieldsList As ArrayList = New ArrayList
    Private strColumnList As ArrayList = New ArrayList
#End Region

#Region " 코드 분할:  인쇄 관련 변수 "
    ''' <summary>
    ''' Line pitch of the printed body: data_step is FSIZE_자료 + 0.5, so each printed text line
    ''' advances 3.7 through mm2unit.
    ''' </summary>
    Private FSIZE_자료 As Single = 3.2

    ''' <summary>
    ''' Origin added to every printed coordinate; both start at 0.
    ''' </summary>
    Private base_x As Integer = 0
    Private base_y As Integer = 0

    ''' <summary>
    ''' current_row is the next sheet row to print and is carried from one PrintPage call to the
    ''' next; page_no counts laid-out pages, including pages skipped for a page range, and is
    ''' compared with FromPage and ToPage.
    ''' </summary>
    Private current_row As Integer = 0
    Private page_no As Integer = 0

    Private pen As System.Drawing.Pen = New System.Drawing.Pen(Color.Black)

    Private font1 As Font = New Font("돋움", 2, FontStyle.Regular, GraphicsUnit.Millimeter)

    Private font제목 As Font = New Font("굴림", 5, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
    Private font거래처 As Font = New Font("돋움", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font자료타이틀 As Font = New Font("굴림", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font상호 As Font = New Font("돋움", 4, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font페이지 As Font = New Font("돋움", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
    ''' <summary>
    ''' Very large font used only for the overlay text drawn twice across the page.
    ''' </summary>
    Private fontDemo As Font = New Font("굴림", 50, FontStyle.Regular, GraphicsUnit.Millimeter)

    Private brush As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(Color.Black)
    Private lgBrush As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(Color.LightGray)
    ''' <summary>
    ''' Replaced by a light gray brush in pd1_PrintPage when the page settings are not color.
    ''' </summary>
    Private demoBrush As SolidBrush = New System.Drawing.SolidBrush(Color.LightPink)

    ''' <summary>
    ''' Per-column text that did not fit before the body bottom of the previous page; while any
    ''' entry is non-empty, the next page continues that same row instead of reading new cells.
    ''' </summary>
    Private str행자료(행자료_개수) As String
#End Region

#Region " 코드 분할:  Member Variables  "
    ''' <summary>
    ''' Makes the maximize and the first search run on the first Activated event only.
    ''' </summary>
    Dim m_bFirstTime As Boolean = True
    Dim m_str상품분류검색어 As String = ""
    Dim m_n상품분류StartIndex As Integer = 0
#End Region

#Region "코드 분할:  인쇄 - 메서드"
    ''' <summary>
    ''' Draws one printed page: title, search summary, column headers, body rows and footer. For a
    ''' page range it lays out and clears each page before FromPage, jumping back to NEXT_PAGE on
    ''' the same Graphics, so only pages inside the range reach the printer.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, _
                              ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim i As Integer
        Dim column_index As Integer
        Dim x기준 As Single
        Dim y기준 As Single
        Dim rev As Double
        Dim dbl본문하단 As Double
        Dim dataText As String

        Dim n대상시트 As SheetView

        Dim n출력시작일 As Integer
        Dim n출력종료일 As Integer
        Dim n인쇄옵션 As Integer
        Dim n현재쪽 As Integer

        Dim size As SizeF

        Dim s_now As String

        Dim max_row As Integer

        Dim x1 As Single

        Dim x2, y1, y2 As Single

        Dim n출력시작라인 As Integer
        Dim n출력개수 As Integer
        Dim n페이지내용수 As Integer

        Dim b추가행이있다 As Boolean
        Dim b출력행이있다 As Boolean

        Dim nMaxLength As Integer
        Dim str잔여문자열 As String

        Dim _dbl칼럼폭() As Single
        Dim _dbl칼럼시작() As Double
        Dim _dbl칼럼위치() As Double

        Dim 제목No() As String
        Dim 제목정렬() As String
        Dim 데이타지역x시작() As String

        n대상시트 = spread상품마스터.ActiveSheet

        ' The PrintRange enumeration gives 0 for all pages and 2 for some pages; only these two
        ' values let the block below draw anything.
        n인쇄옵션 = CType(e.PageSettings.PrinterSettings.PrintRange, Integer)
        n출력시작일 = e.PageSettings.PrinterSettings.FromPage
        n출력종료일 = e.PageSettings.PrinterSettings.ToPage

        ' On a non-color page the overlay brush becomes light gray so the overlay still prints in
        ' a neutral tone.
        If e.PageSettings.Color = False Then
            demoBrush.Dispose()
            demoBrush = New System.Drawing.SolidBrush(Color.LightGray)
        End If

NEXT_PAGE:
        ' The page is cleared at every pass because the GoTo loop can draw several pages on the
        ' same Graphics before one is kept.
        e.Graphics.Clear(System.Drawing.Color.White)

        ' Despite its name, n현재쪽 holds a sheet row index, starting where the previous page
        ' stopped.
        n현재쪽 = current_row

        '----------------------------------------------------------------------------------------------------------------------------
        'page header 출력::그림 먹이기
        '----------------------------------------------------------------------------------------------------------------------------
        If (n인쇄옵션 = 0 Or (n인쇄옵션 = 2 And page_no <= n출력종료일)) And _
            n현재쪽 < n대상시트.RowCount Then

            ' rev is the printable width and dbl본문하단 the body bottom, both passed through mm2unit.
            ' This block runs only when printing all pages, or when page_no has not passed ToPage,
            ' and sheet rows remain.
            rev = 195
            dbl본문하단 = 263

            '기본좌표 설정
            x기준 = base_x + mm2unit(rev / 2)
            y기준 = base_y + mm2unit(1)

            '---------------------------------------------------------------------------------------------------------------------------
            'Page Title
            '---------------------------------------------------------------------------------------------------------------------------
            x1 = x기준
            y1 = y기준

            ' Centres the title by starting it half its measured width left of the middle point
            ' rev / 2.
            size = e.Graphics.MeasureString(Me.ScreenId, font제목)
            x1 = x기준 - size.Width / 2
            e.Graphics.DrawString(Me.ScreenId, font제목, brush, x1, y1)
            x기준 = base_x + mm2unit(1)
            y기준 = base_y + mm2unit(10)
            '---------------------------------------------------------------------------------------------------------------------------
            'Page Header: 조회조건
            '---------------------------------------------------------------------------------------------------------------------------
            x1 = x기준
            y1 = y기준

            ' Builds a summary such as "상품분류: 전체, 검색어: abc, 자료개수: 12개"; the category name replaces
            ' 전체 when a category code is set, and the keyword part appears only when ed검색어 has
            ' non-blank text.
            dataText = "상품분류: "
            If Me.m_cls상품.조건_분류코드 = "" Then
                dataText = dataText & "전체"
            Else
                dataText = dataText & Me.m_cls상품.조건_분류명
            End If

            If Trim(ed검색어.Text) <> "" Then
                If dataText <> "" Then
                    dataText = dataText & ", "
                End If
                dataText = dataText & "검색어: " & Trim(ed검색어.Text)
            End If

            If dataText <> "" Then
                dataText = dataText & ", "
            End If
            dataText = dataText & "자료개수: " & ed자료개수.Text & "개"

            e.Graphics.DrawString(dataText, font거래처, brush, x1, y1)

            '날짜시간
            s_now = "출력일: " & Date.Now.ToShortDateString
            size = e.Graphics.MeasureString(s_now, font거래처)
            ' Right-aligns the print date so it ends exactly at the printable width.
            x1 = base_x + mm2unit(rev) - size.Width
            e.Graphics.DrawString(s_now, font거래처, brush, x1, y1)

            ' Moves below the header text by the font height 3.3 plus a 0.5 gap before drawing the
            ' rule.
            y1 = y1 + mm2unit(3.3)
            y1 = y1 + mm2unit(0.5)

            x1 = base_x
            x2 = x1 + mm2unit(rev)
            y2 = y1
            e.Graphics.DrawLine(pen, x1, y1, x2, y2)

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'header name 행
            y1 = y1 + mm2unit(1)

            제목No = New String() {"분류코드", "분류명", "제조사/모델명/품명/규격/단위/품번", "기초재고"}
            제목정렬 = New String() {"C", "C", "C", "D"}
            데이타지역x시작 = New String() {"19", "0", "4", "17"}

            ' For each column, 칼럼시작 is its left edge and 칼럼위치 its right edge, so the third column
            ' runs from 48 to 181, a width of 133. 데이타지역x시작 names the sheet column read for each
            ' printed column, stored as text.
            _dbl칼럼폭 = New Single() {20, 27, 133, 13}
            _dbl칼럼위치 = New Double() {21, 48, 181, 194}
            _dbl칼럼시작 = New Double() {1, 21, 48, 181}

            'Page Header 설정
            nMaxLength = UBound(_dbl칼럼위치)
            ' The last printed column is chosen by opt인쇄포함: index 0 prints sheet column 17 under
            ' 기초재고, any other index prints column 18 under 현재고. When the option is disabled,
            ' column 18 is printed with a blank header.
            If Me.opt인쇄포함.Enabled Then
                If Me.opt인쇄포함.CheckedIndex = 0 Then
                    제목No(nMaxLength) = "기초재고"
                    데이타지역x시작(nMaxLength) = "17"
                Else
                    제목No(nMaxLength) = "현재고"
                    데이타지역x시작(nMaxLength) = "18"
                End If
            Else
                제목No(nMaxLength) = ""
                데이타지역x시작(nMaxLength) = "18"
            End If

            For i = 0 To UBound(_dbl칼럼위치)
                dataText = 제목No(i)

                ' "C" columns start at their left edge; every other alignment is right-aligned by
                ' ending its measured width at 칼럼위치.
                If 제목정렬(i) = "C" Then
                    x1 = base_x + mm2unit(_dbl칼럼시작(i))
                Else
                    size = e.Graphics.MeasureString(dataText, font자료타이틀)
                    x1 = base_x + mm2unit(_dbl칼럼위치(i)) - size.Width
                End If
                e.Graphics.DrawString(dataText, font자료타이틀, brush, x1, y1)
            Next

            y1 = y1 + mm2unit(3.3)
            y1 = y1 + mm2unit(1)

            y2 = y1
            x1 = base_x
            e.Graphics.DrawLine(pen, x1, y1, x2, y2)

            y1 = y1 + mm2unit(0.5)

            ' start_y is the top of the body, just under the second header rule.
            start_y = y1
            end_y = base_y + mm2unit(dbl본문하단)
            data_step = mm2unit(FSIZE_자료 + 0.5)

            ' Number of data lines that fit between the header and the body bottom. With FSIZE_자료
            ' = 3.2, data_step is 3.7 mm; for example, 230 mm of space gives 62 lines, rounded
            ' down.
            n페이지내용수 = (end_y - start_y) \ data_step

            ' end_y is pulled back to a whole number of lines, so the bottom rule sits right under
            ' the last usable line; for example, 62 lines of 3.7 give 229.4.
            end_y = start_y + n페이지내용수 * data_step

            x1 = base_x
            y1 = end_y
            x2 = base_x + mm2unit(rev)
            y2 = y1

            e.Graphics.DrawLine(pen, x1, y1, x2, y2)
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            y1 = y1 + mm2unit(0.5)

            '왼쪽아래::상호
            x1 = base_x + mm2unit(1)
            dataText = Common.g_작업환경.회사정보.상호
            ' When the key check fails, or the first three characters of 사업자번호 equal
            ' cls환경설정.getZero3(), the text returned by GetDecodedManSangTable replaces the company
            ' name. It is drawn twice in the large font as an overlay and is also printed in place
            ' of the name.
            If Not Common.g_작업환경.환경설정.valid인증키(Common.g_작업환경) Or Mid(Common.g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                dataText = cls환경설정.GetDecodedManSangTable()
                e.Graphics.DrawString(dataText, fontDemo, demoBrush, base_x, base_y + 292.25)
                e.Graphics.DrawString(dataText, fontDemo, demoBrush, base_x, base_y + 876.75)
            End If
            e.Graphics.DrawString(dataText, font상호, brush, x1, y1)

            '----------------------------------------------------------------------------------------------------------------------------
            'Page Header
            '오른족아래::page no
            x1 = base_x + mm2unit(rev)
            ' The footer shows product name, version, a "u"-format timestamp without its trailing
            ' Z, and page_no. Because page_no is only incremented after the page is laid out, the
            ' number shown counts the pages laid out before this one.
            dataText = Application.ProductName & "(" & Application.ProductVersion & ")" & "  " & Date.Now.ToString("u").Replace("Z", "") & "  Page: " + Format(page_no, "#,##0")
            size = e.Graphics.MeasureString(dataText, font페이지)
            x1 = x1 - size.Width
            e.Graphics.DrawString(dataText, font페이지, brush, x1, y1)
            '----------------------------------------------------------------------------------------------------------------------------

            '------------------------------------------------------------------------------------------------------
            '본문 시작: 
            '------------------------------------------------------------------------------------------------------
            x기준 = base_x + mm2unit(1)
            y기준 = start_y
            n출력시작라인 = 0
            ' Equals n페이지내용수, because end_y was snapped to a whole number of data_step lines
            ' above.
            n출력개수 = CType((end_y - start_y) / data_step, Integer)

            y1 = y기준
            ' One pass per sheet row. A row can take several lines when text wraps, and the loop
            ' stops when lines run out, the sheet ends, or a row spills past the body bottom.
            Do While n출력시작라인 < n출력개수
                If n현재쪽 >= n대상시트.RowCount Then Exit Do

                y2 = y1
                ' max_row, despite its name, tracks the lowest y any column of this row reached,
                ' so the next row starts below the tallest wrapped column.
                max_row = y1

                b추가행이있다 = False
                b출력행이있다 = False

                ' If any column still has leftover text from the previous page, this row is a
                ' continuation: no cells are read and the right-aligned number columns are not
                ' drawn again.
                For column_index = 0 To UBound(_dbl칼럼위치)
                    If str행자료(column_index) <> "" Then
                        b출력행이있다 = True
                        Exit For
                    End If
                Next

                For column_index = 0 To UBound(_dbl칼럼위치)
                    y1 = y2
                    If 제목정렬(column_index) = "C" Then
                        x1 = base_x + mm2unit(_dbl칼럼시작(column_index))
                        ' x2 reads the next column's start, so only columns before the last may be
                        ' "C"; the current arrays make the last column "D".
                        x2 = base_x + mm2unit(_dbl칼럼시작(column_index + 1))

                        '이전 행에서 개행문자로 처리가 된 경우 개행문자열 출력 행으로 바로 이동 시킴 
                        If str행자료(column_index) <> "" Then
                            dataText = str행자료(column_index)
                            GoTo LOOP_LABEL_추가행
                        End If

LOOP_LABEL_새자료행:
                        dataText = ""
                        If b출력행이있다 = False Then
                            ' Column "4" joins sheet columns 2, 3, 4, 5, 6 and 1; with cell texts
                            ' A to F this gives "A/B/[ C ]D/E/ F".
                            Select Case 데이타지역x시작(column_index)
                                Case "4"
                                    dataText = Trim(cls공통.checknull(n대상시트.Cells(n현재쪽, 2).Text, "S")) & "/"
                                    dataText = dataText & Trim(cls공통.checknull(n대상시트.Cells(n현재쪽, 3).Text, "S")) & "/"
                                    dataText = dataText & "[ " & Trim(cls공통.checknull(n대상시트.Cells(n현재쪽, 4).Text, "S")) & " ]"
                                    dataText = dataText & Trim(cls공통.checknull(n대상시트.Cells(n현재쪽, 5).Text, "S")) & "/"
                                    dataText = dataText & Trim(cls공통.checknull(n대상시트.Cells(n현재쪽, 6).Text, "S")) & "/ "
                                    dataText = dataText & Trim(cls공통.checknull(n대상시트.Cells(n현재쪽, 1).Text, "S"))
                                Case Else
                                    ' The other "C" columns read the sheet column named in
                                    ' 데이타지역x시작 ("19" and "0" for the first two printed columns),
                                    ' with checknull applied in "S" mode.
                                    dataText = Trim(cls공통.checknull(n대상시트.Cells(n현재쪽, CType(데이타지역x시작(column_index), Integer)).Text, "S"))
                            End Select
                        End If

LOOP_LABEL_추가행:
                        size = e.Graphics.MeasureString(dataText, font자료)

                        'cell width 보다 string 의 width 가 크면 개행 문자를 처리한다 
                        '해당 칼럼에서 문자를 size 체크하여 개행문자를 만든다 
                        '마지막으로 출력된 문자의 다음 문자부터 처리를 시작한다 
                        '글자의 영역에서 셀의 영역이 벗어날 때 까지 문자열을 추출한다 
                        str잔여문자열 = ""
                        ' When the text is wider than the column, characters are added one at a
                        ' time until the measured width first exceeds it. The overflowing
                        ' character begins the remainder; for example, if ten characters fit, the
                        ' eleventh starts the next line.
                        If size.Width > x2 - x1 Then
                            For i = 1 To dataText.Length
                                str잔여문자열 = str잔여문자열 & Mid(dataText, i, 1)
                                size = e.Graphics.MeasureString(str잔여문자열, font자료)

                                If size.Width > (x2 - x1) Then
                                    str잔여문자열 = Mid(dataText, i)
                                    dataText = Mid(dataText, 1, i - 1)
                                    Exit For
                                End If
                            Next
                        End If

                        e.Graphics.DrawString(dataText, font자료, brush, x1, y1)

                        ' Nothing left to wrap, so this column's carried text is cleared and the
                        ' next column is processed.
                        If (str잔여문자열 = "") Then
                            str행자료(column_index) = ""
                            GoTo LOOP_LABEL_출력완료
                        End If


                        ' Each wrapped piece goes one data_step lower. Once the body bottom is
                        ' reached, the remainder is stored in str행자료 and b추가행이있다 is set, so the
                        ' page ends after this row.
                        y1 = y1 + data_step
                        If y1 < end_y Then
                            dataText = str잔여문자열
                            GoTo LOOP_LABEL_추가행
                        Else
                            str행자료(column_index) = str잔여문자열
                            b추가행이있다 = True
                        End If

                    Else
                        ' Number columns are drawn only for a fresh row and are right-aligned at
                        ' 칼럼위치. "N" formats an Integer with thousands separators; every other
                        ' alignment goes through cls작업환경.format_internal as a Double.
                        If b출력행이있다 = False Then
                            str행자료(column_index) = ""
                            Select Case 제목정렬(column_index)
                                Case "N"
                                    dataText = Format(CType(cls공통.checknull(n대상시트.Cells(n현재쪽, CType(데이타지역x시작(column_index), Integer)).Text, "N"), Integer), "#,##0")

                                Case Else
                                    dataText = cls작업환경.format_internal(CType(cls공통.checknull(n대상시트.Cells(n현재쪽, CType(데이타지역x시작(column_index), Integer)).Text, "D"), Double))
                            End Select

                            size = e.Graphics.MeasureString(dataText, font자료)
                            x1 = base_x + mm2unit(_dbl칼럼위치(column_index)) - size.Width
                            x2 = base_x + mm2unit(_dbl칼럼위치(column_index))
                            e.Graphics.DrawString(dataText, font자료, brush, x1, y1)
                        End If
                    End If

LOOP_LABEL_출력완료:
                    ' Keeps the deepest y of all columns in this row, because wrapped "C" columns
                    ' leave y1 lower than single-line ones.
                    If (y1 > max_row) Then
                        max_row = y1
                    End If
                Next

                ' Leaves without advancing n현재쪽, so the next page resumes the same row with the
                ' text held in str행자료.
                If (b추가행이있다) Then
                    Exit Do
                End If

                n출력시작라인 += 1
                n현재쪽 = n현재쪽 + 1

                y1 = max_row
                y1 = y1 + data_step
                ' After every fifth row an extra blank line is inserted; for example, rows 1 to 5
                ' are followed by a gap before row 6.
                If n출력시작라인 Mod 5 = 0 Then
                    y1 = y1 + data_step
                End If

                If y1 >= end_y Then
                    Exit Do
                End If
            Loop

            ' Saves where the next PrintPage call must start.
            current_row = n현재쪽

        End If
        '----------------------------------------------------------------------------------------------------------------------------

        If n현재쪽 >= n대상시트.RowCount Then
            e.HasMorePages = False
        Else
            ' For a page range, printing stops once page_no has reached ToPage even if rows
            ' remain.
            If n인쇄옵션 = 2 And page_no >= n출력종료일 Then
                e.HasMorePages = False
            Else
                e.HasMorePages = True
            End If
        End If

        ' Counted for every laid-out page, including pages that are cleared and skipped below.
        page_no = page_no + 1
        ' A page before n출력시작일 is laid out only to use up its rows; it is cleared and the next
        ' page is drawn on the same sheet.
        If n인쇄옵션 = 2 And page_no <= n출력시작일 Then
            e.Graphics.Clear(System.Drawing.Color.White)
            ' Pages before FromPage are wiped and the next page is laid out in the same call, so
            ' skipped pages never reach the printer.
            If e.HasMorePages Then GoTo NEXT_PAGE
        End If

        n대상시트 = Nothing
    End Sub
#End Region

#Region "코드 분할:  인쇄 - 메서드"

    ''' <summary>
    ''' With b미리보기 False the print dialog is shown and printing starts only on OK, with log records
    ''' written before and after. With True the print dialog is skipped and the preview dialog
    ''' renders the same document.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        Dim _b인쇄 As Boolean
        Dim str_log_detail As String
        Dim str_log_act As String

        Const str_cr As String = vbCrLf
        Const str_log_status As String = "1"

        Try
            '권한 ------------------------------------------------------------------------------------------------------
            If Me.ToolbarsManager.Tools.Item("인쇄").SharedProps.Enabled = False Then
                Exit Sub
            End If
            '----------------------------------------------------------------------------------------------------------------------------

            _b인쇄 = False

            With Me.UltraPrintDocument1
                .DocumentName = ScreenId
                ' The configured report printer is applied only if cls인쇄 accepts the name;
                ' otherwise the document keeps its default printer.
                If cls인쇄.valid프린터명(Common.g_작업환경.일반보고서_프린터명) Then
                    .PrinterSettings.PrinterName = Common.g_작업환경.일반보고서_프린터명
                End If

                With .DefaultPageSettings
                    .Landscape = False
                    ' Color follows the printer's capability, and pd1_PrintPage reads it to choose
                    ' the overlay brush.
                    .Color = .PrinterSettings.SupportsColor
                End With

                If b미리보기 = False Then
                    With Me.PrintDialog1
                        ' Allowing a page range is what can make PrintRange 2 and the
                        ' FromPage/ToPage values that pd1_PrintPage uses to skip pages.
                        .AllowSomePages = True
                        .Document = UltraPrintDocument1
                        If .ShowDialog() = DialogResult.OK Then
                            _b인쇄 = True
                        End If
                    End With
                End If

                If _b인쇄 Then

                    If Common.g_작업환경.b로그기록여부_출력 Then
                        str_log_act = "자료 인쇄"
                        str_log_detail = "품목 인쇄"
                        cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, str_log_detail & " 시작", str_log_act, str_log_status, "", 0)
                    End If
                    .Print()

                    If Common.g_작업환경.b로그기록여부_출력 Then
                        cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, str_log_detail & " 성공", str_log_act, str_log_status, "", 0)
                    End If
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
            ' If the failure happens before str_log_detail is assigned, VB joins the Nothing
            ' string as empty text, so the log detail starts with " 실패".
            If Common.g_작업환경.b로그기록여부_출력 Then
                cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, str_log_detail & " 실패" & str_cr & ex.ToString(), str_log_act, str_log_status, "", 0)
            End If
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#End Region

#Region " USER 정의 함수 "
	'******************************************************************
	'   상품분류 관리화면을 show 한다. 
	'******************************************************************
    Private Sub process분류()

        ' The category form is modal. load상품분류 runs after it closes, even when opening it failed,
        ' so the category list on this form is reloaded after any edits.
        Try
            Dim frmTmp As ProductListForm6110

            'Create an instance of the child form.
            frmTmp = New ProductListForm6110
            frmTmp.m_bModified = False

            'Show the form.
            frmTmp.ShowDialog()
            frmTmp.Dispose()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        load상품분류()
    End Sub

    '******************************************************************
    '   상품분류단계관리화면을 show 한다. 
    '******************************************************************
    Private Sub process분류단계()

        ' Opens the category-level form modally and disposes it when it closes; nothing on this
        ' form is reloaded afterwards.
        Try
            Dim frmTmp As ProductCategoryLevelForm

            'Create an instance of the child form.
            frmTmp = New ProductCategoryLevelForm

            'Show the form.
            frmTmp.ShowDialog()
            frmTmp.Dispose()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    '******************************************************************
    '   화면을 닫는다. 
    '******************************************************************
    Private Sub process닫기()

        Me.Close()

    End Sub

    ''' <summary>
    ''' Every activation restarts the screen-saver timer and updates the work status. Only the first
    ''' activation maximizes the form and runs the initial search, after Load has finished.
    ''' </summary>
    Private Sub frm6100_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        If m_bFirstTime Then
            m_bFirstTime = False
            cls공통.setMaximize(Me)
            Call process검색()
        End If
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frm6100_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' b starts True but is overwritten by initForm's result; a False result or an exception
        ' marks the error and closes the form, leaving m_bDoEvents False.
        Dim b As Boolean = True
        m_bDoEvents = False
        Try
            b = initForm()
        Catch ex As System.Exception
            b = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        If b = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If
        m_bDoEvents = True
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        ' Ignores clicks until Load has completed successfully.
        If m_bDoEvents = False Then Exit Sub
        process검색()
    End Sub

    ' 사용자가 고른 행의 상품을 표시한다 (1열이 상품코드).
    Private Sub spread상품마스터_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread상품마스터.LeaveCell
        ' Skips negative row indexes; otherwise it loads the details of the product whose code is
        ' in column 1 of the new row.
        If m_bDoEvents = False Or e.NewRow < 0 Then Exit Sub
        Try
            setDialogItems(Trim(spread상품마스터.ActiveSheet.Cells(e.NewRow, 1).Text))
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        Try
            ' Dispatches by tool key. Both 미리보기 and 인쇄 go to process인쇄 with different flags, and
            ' report keys come from clsMenuKey constants.
            Select Case e.Tool.Key
                Case "추가" : process추가()
                Case "수정" : process수정()
                Case "조회" : process조회()
                Case "폐기" : process폐기()
                Case "엑셀가져오기" : process엑셀가져오기()
                Case "기초재고집계" : process기초재고집계()
                Case "현재고집계" : process현재고집계()
                Case "엑셀파일로저장" : process엑셀파일로저장()
                Case "미리보기" : process인쇄(True)
                Case "인쇄" : process인쇄(False)
                Case "상품분류" : process분류()
                Case "분류단계" : process분류단계()
                Case "닫기" : process닫기()
                Case clsMenuKey.조립품목관리 : process조립품목관리()
                Case clsMenuKey.상품재고장 : process상품재고장()
                Case clsMenuKey.상품별재고수불부 : process상품별재고수불부()
                Case clsMenuKey.상품별입출고집계표 : process상품별입출고집계표()
                Case clsMenuKey.상품별입출고내역 : process상품별입출고내역()
                Case clsMenuKey.상품별매출손익집계표 : process상품별매출손익집계표()
                Case clsMenuKey.상품별AS집계표 : process상품별AS집계표()
                Case clsMenuKey.데모위탁상품집계표 : process데모위탁상품집계표()
                Case clsMenuKey.판매위탁상품집계표 : process판매위탁상품집계표()
                Case clsMenuKey.데모수탁상품재고장 : process데모수탁상품재고장()
                Case clsMenuKey.판매수탁상품재고장 : process판매수탁상품재고장()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '******************************************************************
    '   기초재고를 집계한다. 
    '******************************************************************
    Private Sub process기초재고집계()
        ' Needs the 기초재고집계 tool enabled; an early Exit Sub leaves the method entirely, so the
        ' current-stock step below is skipped too. After the base aggregation, successful or not,
        ' the cursor is reset and current stock is always recalculated, because it depends on base
        ' stock.
        Try
            '권한 ------------------------------------------------------------------------------------------------------
            If Me.ToolbarsManager.Tools.Item("기초재고집계").SharedProps.Enabled = False Then
                Exit Sub
            End If
            '----------------------------------------------------------------------------------------------------------------------------

            Me.Cursor = Cursors.WaitCursor

            Dim cls매입매출 As New cls매입매출장("")
            If cls매입매출.기초재고집계(ScreenId, True) Then
            End If
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default

        '기존 수정시 기초재고 변경에 영향을 받는 현재고합계 집계함
        process현재고집계()
    End Sub

    '******************************************************************
    '   현재고를 집계한다. 
    '******************************************************************
    Private Sub process현재고집계()
        ' The cursor is reset both in the Catch and after it, so the error message is shown with a
        ' normal cursor.
        Dim _b결과 As Boolean = True

        Try
            Me.Cursor = Cursors.WaitCursor

            Dim cls매입매출 As New cls매입매출장("")
            _b결과 = cls매입매출.update현재고(True)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Shows a modeless progress form and calls Application.DoEvents so it paints before the long
    ''' aggregation starts. It returns True unless an exception reaches this Catch.
    ''' </summary>
    Private Function process기초재고및현재고집계() As Boolean
        process기초재고및현재고집계 = False

        Dim frmTmp As StatusProgressForm

        Try
            frmTmp = New StatusProgressForm
            frmTmp.set제목("작업상태")
            frmTmp.lbMsg.Text = "기초재고 관련 항목이 수정되어 집계작업을 수행하고 있습니다." & vbCrLf & "잠시 기다려주십시오..."
            frmTmp.Show()
            Application.DoEvents()

            process기초재고집계()

            process기초재고및현재고집계 = True
        Catch ex As Exception
            process기초재고및현재고집계 = False
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' frmTmp is still Nothing if creating the progress form failed, so it is hidden and
        ' disposed only when it exists.
        If Not frmTmp Is Nothing Then
            frmTmp.Visible = False
            frmTmp.Dispose()
        End If
    End Function

    ''' <summary>
    ''' Needs at least one grid row. It passes the product code last loaded into m_cls상품, and the
    ''' warehouse number is the second value split from the cb창고 text.
    ''' </summary>
    Private Sub process상품별재고수불부()
        Try
            Dim n대상시트 As SheetView

            n대상시트 = spread상품마스터.ActiveSheet
            If n대상시트.RowCount <= 0 Then Exit Sub
            n대상시트 = Nothing


            Dim frmTmp As StockLedgerByProductForm

            'Create an instance of the child form.
            frmTmp = New StockLedgerByProductForm
            frmTmp.m_strCallerID = cls공통.getScrId(ScreenId)
            frmTmp.m_str상품코드 = Me.m_cls상품.상품코드
            frmTmp.m_n창고번호 = CType(cls공통.getSplitValue(cb창고.Text, 1), Integer)
            frmTmp.ShowDialog()
            frmTmp.Dispose()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opened modelessly with Show, so this method returns at once and does not dispose the form.
    ''' </summary>
    Private Sub process조립품목관리()
        Try
            Dim frmTmp As AssemblyInfoForm

            'Create an instance of the child form.
            frmTmp = New AssemblyInfoForm
            frmTmp.m_strCallerID = cls공통.getScrId(ScreenId)

            frmTmp.Show()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#Region " 보고서 "
    Private Sub process상품재고장()
        Try
            Dim frmTmp As ProductStockLedgerForm

            'Create an instance of the child form.
            frmTmp = New ProductStockLedgerForm
            frmTmp.m_strCallerID = cls공통.getScrId(ScreenId)
            frmTmp.m_n창고번호 = 0 '전체창고
            frmTmp.Show()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opened modelessly with only the caller ID; the form gets no product or warehouse.
    ''' </summary>
    Private Sub process상품별입출고집계표()
        Try
            Dim frmTmp As DialogForm4200

            'Create an instance of the child form.
            frmTmp = New DialogForm4200
            frmTmp.m_strCallerID = cls공통.getScrId(ScreenId)

            frmTmp.Show()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process상품별입출고내역()
        Try
            ' Needs at least one grid row, because the form receives the product code last loaded
            ' into m_cls상품 with all warehouses (0).
            If spread상품마스터.ActiveSheet.RowCount <= 0 Then Exit Sub

            Dim frmTmp As DialogForm4210

            'Create an instance of the child form.
            frmTmp = New DialogForm4210
            frmTmp.m_strCallerID = cls공통.getScrId(ScreenId)
            frmTmp.m_n창고번호 = 0 '전체창고
            frmTmp.m_str상품코드 = Me.m_cls상품.상품코드
            frmTmp.Show()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    Private Sub process상품별매출손익집계표()
        Try
            Dim frmTmp As ItemSearchForm

            'Create an instance of the child form.
            frmTmp = New ItemSearchForm
            frmTmp.m_strCallerID = cls공통.getScrId(ScreenId)

            frmTmp.Show()

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process상품별AS집계표()
        Try
            Dim frmTmp As ProductAsSummaryForm

            'Create an instance of the child form.
            frmTmp = New ProductAsSummaryForm
            frmTmp.m_strCallerID = cls공통.getScrId(ScreenId)
            frmTmp.m_n창고번호 = 0 '전체창고

            frmTmp.Show()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '04:데모위탁상품집계표(전표종류:4)
    Private Sub process데모위탁상품집계표()
        Try
            Dim frmTmp As DialogForm4330

            'Create an instance of the child form.
            frmTmp = New DialogForm4330
            frmTmp.m_strCallerID = cls공통.getScrId(ScreenId)
            ' DialogForm4330 serves four toolbar reports; they differ only in the 전표종류 value set
            ' here, and all of them use warehouse 0.
            frmTmp.m_str전표종류 = cls전표종류.데모위탁
            frmTmp.m_n창고번호 = 0 '전체창고
            frmTmp.Show()

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '07:판매위탁상품집계표(전표종류:7)
    Private Sub process판매위탁상품집계표()
        Try
            Dim frmTmp As DialogForm4330

            'Create an instance of the child form.
            frmTmp = New DialogForm4330
            frmTmp.m_strCallerID = cls공통.getScrId(ScreenId)
            frmTmp.m_str전표종류 = cls전표종류.판매위탁
            frmTmp.m_n창고번호 = 0 '전체창고

            frmTmp.Show()

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub process데모수탁상품재고장()
        Try
            Dim frmTmp As DialogForm4330

            'Create an instance of the child form.
            frmTmp = New DialogForm4330
            frmTmp.m_strCallerID = cls공통.getScrId(ScreenId)
            frmTmp.m_str전표종류 = cls전표종류.데모수탁
            frmTmp.m_n창고번호 = 0 '전체창고

            frmTmp.Show()

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process판매수탁상품재고장()
        Try
            Dim frmTmp As DialogForm4330

            'Create an instance of the child form.
            frmTmp = New DialogForm4330
            frmTmp.m_strCallerID = cls공통.getScrId(ScreenId)
            frmTmp.m_str전표종류 = cls전표종류.판매수탁
            frmTmp.m_n창고번호 = 0 '전체창고
            frmTmp.Show()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region

#End Region


End Class
