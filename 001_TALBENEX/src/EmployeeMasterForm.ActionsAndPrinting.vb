' Handles the employee master screen's toolbar actions and report printing. It can retire the
' selected employee, open the position and department dialogs, save the grid to an Excel file, and
' print or preview the grid as a paged report. The Excel export and printing first check whether
' their toolbar tool is enabled. When output logging is on, they write start, success and failure
' records through cls작업이벤트. For printing, process인쇄 configures UltraPrintDocument1 and the
' dialogs, pd1_BeginPrint resets page state and fonts, and pd1_PrintPage draws one page per call.
' Between pages, current_row and str행자료 carry the next row and any wrapped cell text forward.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Partial Public Class EmployeeMasterForm
	Inherits System.Windows.Forms.Form
	

#Region "  properties and variables  "

	Private m_strCallerID As String = ""
	Public m_b오류발생 As Boolean = False
	''' <summary>
	''' Employee data object; process삭제 reads its user id for the administrator check and calls its
	''' retire update.
	''' </summary>
	Private m_직원마스터 As New cls직원마스터
	Private m_사용권한 As cls사용권한 = New cls사용권한("")
	Private m_bDoEvents As Boolean = False

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Disposes the designer components only on an explicit dispose, then lets the base form
    ''' release its own resources.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "  1. 공통함수  "


    ''' <summary>
    ''' Retires the employee on the grid's active row. It returns silently when the 폐기 tool is
    ''' disabled or the sheet is empty, and refuses when the user id held in m_직원마스터 matches 관리자ID()
    ''' in lower case. The database update runs before the grid row is removed, so an exception from
    ''' the update leaves the row on screen.
    ''' </summary>
    Private Sub process삭제()
        Try
            Dim nRow As Integer
            Dim s사번 As String

            If (ToolbarsManager.Tools("폐기").SharedProps.Enabled = False) Then Exit Sub
            If spread직원마스터.ActiveSheet.Rows.Count <= 0 Then Exit Sub

            If m_직원마스터.사용자아이디 <> "" Then
                If m_직원마스터.사용자아이디.ToLower = 관리자ID() Then
                    Dim msg As String = "폐기할 수 없습니다"
                    MsgBox(msg, 64)
                    Exit Sub
                End If
            End If

            '확인
            If MsgBox("정말로 폐기 하겠습니까?", vbYesNo) <> vbYes Then
                Exit Sub
            Else
                nRow = spread직원마스터.ActiveSheet.ActiveRowIndex

                ' Column 2 of the sheet holds the employee number; a blank value stops the retire
                ' before anything is written.
                s사번 = Trim(spread직원마스터.ActiveSheet.Cells(nRow, 2).Text)
                If s사번 = "" Then
                    MsgBox("직원번호 값이 없습니다.", 64)
                    Exit Sub
                End If

                m_직원마스터.update직원마스터폐기(s사번, True)
                deleteRowSpread직원마스터()
            End If
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process직급관리()
        Try
            Dim frm As New PositionForm

            frm.ShowDialog()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process부서관리()
        Try
            Dim frm As New frm6490

            frm.ShowDialog()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the current record with F12. Append mode is checked first, so when both buttons are
    ''' enabled the record is added rather than written.
    ''' </summary>
    Private Sub processF12()
        Try
            If btnAppend.Enabled = True Then
                record추가()
            ElseIf btnWrite.Enabled = True Then
                record기록()
            Else
                MsgBox("추가 또는 수정모드가 아닙니다.", 64)
            End If
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Exports every sheet of the employee grid to an .xls file in the output folder. An invalid
    ''' authentication key raises an exception with a message that depends on whether a key exists.
    ''' The Catch turns it into an error dialog and, when logging is on, a failure log record.
    ''' </summary>
    Private Sub process엑셀파일로저장()

        Dim bst As Boolean = True

        Dim s파일 As String
        Dim sCaption As String
        Dim sLogContent As String

        Dim sMsg As String
        Try
            If Not ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled Then
                Return
            End If
            '인증키 체크
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                If g_작업환경.인증키 = "" Then
                    sMsg = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & _
                            "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    sMsg = "잘못된 인증키입니다." & vbCrLf & _
                            "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If

                Throw New Exception(sMsg)
            End If

  

            ' The file name joins ScreenId and today's short date, so a second export on the same
            ' day targets the same path.
            s파일 = cls작업환경.출력문서폴더 & "\" & ScreenId & "_" & Date.Now.ToShortDateString & ".xls"

            If g_작업환경.b로그기록여부_출력 = True Then
                sCaption = "자료 엑셀저장"
                sLogContent = "직원정보" & " 엑셀저장" & " [" & s파일 & "]"

                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, sLogContent & " 시작", sCaption, "1", "", 0)
            End If

            With spread직원마스터
                Dim i As Integer
                ' Sheet protection is turned off on every sheet before SaveExcel writes the file.
                For i = 0 To .Sheets.Count - 1
                    .Sheets(i).Protect = False
                Next
            End With
            bst = spread직원마스터.SaveExcel(s파일, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)
            ' A False result from SaveExcel skips the success log; bst stays False, so the failure
            ' record below is written instead.
            If bst = False Then Exit Try

            If g_작업환경.b로그기록여부_출력 = True Then
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, sLogContent & " 성공", sCaption, "1", "", 0)
            End If
        Catch ex As Exception
            bst = False
            disErrMsg(ScreenId, "엑셀파일로 저장중 오류가 발생하였습니다.", ex, 0)
        End Try

        ' Runs after the Try, so both a thrown exception and a False SaveExcel result lead to the
        ' failure record.
        If bst = False And g_작업환경.b로그기록여부_출력 = True Then
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, sLogContent & " 실패", sCaption, "1", "", 0)
        End If
    End Sub

#End Region


#Region "  2. 이벤트  "

#Region "  폼 단위 이벤트 들  "

    ''' <summary>
    ''' Row font height in millimetres; pd1_BeginPrint replaces it from the report settings, and it
    ''' also sets the row pitch.
    ''' </summary>
    Private FSIZE_자료 As Single = 3.2
    ''' <summary>
    ''' Converts millimetres to print units through cls작업환경, and the function's Integer return turns
    ''' the result into whole units.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        Return cls작업환경.mm2punit(mm)
    End Function
    Private Function unit2mm(ByVal unit As Double) As Integer
        Return cls작업환경.punit2mm(unit)
    End Function

    ''' <summary>
    ''' Page origin in print units, taken from the report's left and top margins in pd1_BeginPrint.
    ''' </summary>
    Private base_x As Integer = 0
    Private base_y As Integer = 0
    ''' <summary>
    ''' Index of the next sheet row to print; pd1_PrintPage advances it so the following page
    ''' continues from there.
    ''' </summary>
    Private current_row As Integer = 0
    Private page_no As Integer = 0

    Private pen As New Pen(Color.Black)
    Private font1 As New Font("돋움", 2, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font제목 As New Font("굴림", 5, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
    Private font거래처 As New Font("돋움", 3.3!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font자료타이틀 As New Font("굴림", 3.3!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font상호 As New Font("돋움", 4.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font페이지 As New Font("돋움", 3.3!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private fontDemo As New Font("굴림", 50, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private brush As New SolidBrush(Color.Black)
    Private lgBrush As New SolidBrush(Color.LightGray)
    Private demoBrush As New SolidBrush(Color.LightPink)
    ''' <summary>
    ''' Holds the unprinted remainder of each column's wrapped text when a row runs past the bottom
    ''' of a page. The next page prints this remainder before moving on to a new row.
    ''' </summary>
    Private str행자료(20) As String

    ''' <summary>
    ''' Prepares a print run: it loads margins, empties the carried text, rebuilds the row font from
    ''' the report settings, and restarts at page 1 and row 0. The font is recreated each time so a
    ''' changed font setting takes effect on the next run.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        With g_작업환경
            base_x = mm2unit(.일반보고서_여백_왼쪽)
            base_y = mm2unit(.일반보고서_여백_위쪽)
        End With

        Dim i As Integer
        For i = 0 To 행자료_개수
            str행자료(i) = ""
        Next

        FSIZE_자료 = g_작업환경.일반보고서_자료글꼴_크기
        If font자료 IsNot Nothing Then font자료.Dispose()
        font자료 = New Font(g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)
        page_no = 1
        current_row = 0
    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

    End Sub

    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)

    End Sub

    ''' <summary>
    ''' Draws one report page: a centred title, a header line with print date and data filter,
    ''' column titles, rows between two rules, and a footer. Rows resume at current_row and any text
    ''' in str행자료. HasMorePages is set from the rows left and the requested page range.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '전체인쇄(0), 선택인쇄(1), 페이지지정(2)
        Dim nRange As Integer = e.PageSettings.PrinterSettings.PrintRange
        Dim nPFrom As Integer = e.PageSettings.PrinterSettings.FromPage
        Dim nPTo As Integer = e.PageSettings.PrinterSettings.ToPage

        ' On a page without colour, the demo text brush is replaced with light gray.
        If Not e.PageSettings.Color Then
            demoBrush.Dispose()
            demoBrush = New SolidBrush(Color.LightGray)
        End If
nextPage_:
        e.Graphics.Clear(Color.White)

        Dim nRow As Integer = current_row

        With spread직원마스터.ActiveSheet
            ' PrintRange 0 prints every page; 2 prints only pages nPFrom through nPTo. A page before
            ' nPFrom is laid out to consume its rows and then cleared; a page after nPTo is not reached.
            If ((nRange = 0 Or (nRange = 2 And page_no <= nPTo)) And nRow < .RowCount) Then

                Dim width As Double = 195
                Dim height As Double = 263


                ' The title is centred on the 195 mm content width: x sits at base_x plus 97.5 mm,
                ' and half the measured title width is then subtracted.
                Dim x As Single = base_x + mm2unit(width / 2)
                Dim y As Single = base_y + mm2unit(1)

                Dim sData As String
                'draw title
                Dim sze As SizeF
                Dim newX As Single = x
                Dim newY As Single = y

                sze = e.Graphics.MeasureString(ScreenId, font제목)
                newX = x - sze.Width / 2
                e.Graphics.DrawString(ScreenId, font제목, brush, newX, newY)

                '출력일자 자료구분
                x = base_x + mm2unit(1)
                y = base_y + mm2unit(10)
                newX = x
                newY = y

                sData = "출력일자: " & Date.Now.ToShortDateString
                sData &= ", 자료구분: "
                ' The data filter label comes from the three radio buttons, and a note is appended
                ' when disposed records are included.
                If rb전체.Checked Then
                    sData &= "전체"
                End If
                If rb재직.Checked Then
                    sData &= "재직"
                End If
                If rb퇴사.Checked Then
                    sData &= "퇴사"
                End If
                If chk폐기여부.Checked Then
                    sData &= ", 폐기된자료? Yes"
                End If
                e.Graphics.DrawString(sData, font거래처, brush, newX, newY)

                y += mm2unit(3.3)
                y += mm2unit(0.5)
                newX = base_x
                Dim newX2 As Single = newX + mm2unit(width)
                Dim newY2 As Single = y
                e.Graphics.DrawLine(pen, newX, y, newX2, newY2)

                y += mm2unit(1)

                Dim 그리드_제목(8) As String
                Dim Align(8) As String
                Dim grid_index(8) As String
                Dim 그리드_크기(8) As Double


                Dim i As Integer

                그리드_제목(0) = "아이디"
                그리드_제목(1) = "직원번호"
                그리드_제목(2) = "직원명"
                그리드_제목(3) = "부서"
                그리드_제목(4) = "직급"
                그리드_제목(5) = "긴급연락처"
                그리드_제목(6) = "입사일자"
                그리드_제목(7) = "재직"
                그리드_제목(8) = "급여통장"

                Align(0) = "C"
                Align(1) = "C"
                Align(2) = "C"
                Align(3) = "C"
                Align(4) = "C"
                Align(5) = "C"
                Align(6) = "C"
                Align(7) = "C"
                Align(8) = "C"

                ' Maps each printed column to a sheet column index; for example, the department
                ' title in printed column 3 reads sheet column 6.
                grid_index(0) = 0
                grid_index(1) = 2
                grid_index(2) = 3
                grid_index(3) = 6
                grid_index(4) = 4
                grid_index(5) = 15

                grid_index(6) = 9
                grid_index(7) = 10

                grid_index(8) = 행자료_개수

                그리드_크기(0) = 21
                그리드_크기(1) = 20
                그리드_크기(2) = 15
                그리드_크기(3) = 30
                그리드_크기(4) = 13
                그리드_크기(5) = 27
                그리드_크기(6) = 21
                그리드_크기(7) = 8
                그리드_크기(8) = 38


                ' Right edges of the columns in millimetres from base_x. They are used for
                ' right-aligned titles and for the number and date branch.
                Dim nWidth() As Double = {22, 42, 57, 87, 100, 127, 148, 156, 194}
                ' Left edges with a closing 194 entry, so column i spans nLeft(i) to nLeft(i+1).
                ' For example, the department column spans 57 to 87 mm, which is 30 mm.
                Dim nLeft() As Double = {1, 22, 42, 57, 87, 100, 127, 148, 156, 194}

                For i = 0 To UBound(nWidth, 1)
                    sData = 그리드_제목(i)

                    If Align(i) = "C" Then
                        newX = base_x + mm2unit(nLeft(i))
                    Else
                        sze = e.Graphics.MeasureString(sData, font자료타이틀)
                        newX = base_x + mm2unit(nWidth(i)) - sze.Width
                    End If
                    e.Graphics.DrawString(sData, font자료타이틀, brush, newX, y)
                Next

                y += mm2unit(3.3)
                y += mm2unit(1)
                newY = y
                newX = base_x
                e.Graphics.DrawLine(pen, newX, y, newX2, newY)

                y += mm2unit(0.5)

                start_y = y
                end_y = base_y + mm2unit(height)
                ' Row pitch is the font height plus 0.5 mm; with the default 3.2 mm font each row
                ' step is 3.7 mm.
                data_step = mm2unit(FSIZE_자료 + 0.5)

                ' The bottom rule is moved up to a whole number of row steps below start_y. For
                ' example, 240 mm of space with a 3.7 mm step gives 64 rows, and end_y lands at
                ' start_y plus 236.8 mm.
                Dim nlineCount As Integer = CInt(Math.Floor((end_y - start_y) / data_step))
                end_y = start_y + nlineCount * data_step

                newX = base_x
                y = end_y
                newX2 = base_x + mm2unit(width)
                newY2 = y
                e.Graphics.DrawLine(pen, newX, y, newX2, newY2)

                y += mm2unit(0.5)

                x = base_x + mm2unit(1)
                sData = g_작업환경.회사정보.상호
                ' Runs when the authentication key check fails or the business number begins with
                ' the value from getZero3. The footer text is then replaced by the decoded table
                ' string, which is also drawn twice in the large demo font across the page.
                If Not g_작업환경.환경설정.valid인증키(g_작업환경) Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                    sData = cls환경설정.GetDecodedManSangTable()
                    e.Graphics.DrawString(sData, fontDemo, demoBrush, base_x, base_y + 292.25)
                    e.Graphics.DrawString(sData, fontDemo, demoBrush, base_x, base_y + 876.75)
                End If
                e.Graphics.DrawString(sData, font상호, brush, x, y)

                x = base_x + mm2unit(width)
                ' The right-hand footer shows the product name, version, current time and page
                ' number, right-aligned to the content width.
                sData = Application.ProductName & "(" & Application.ProductVersion & ")" & _
                        "  " & Date.Now.ToString("u").Replace("Z", "") & _
                        "  " & "Page: " & Format(page_no, "#,##0")
                sze = e.Graphics.MeasureString(sData, font페이지)
                x = x - sze.Width
                e.Graphics.DrawString(sData, font페이지, brush, x, y)

                x = base_x + mm2unit(1)
                y = start_y

                Dim j As Integer = 0
                ' The row count is recomputed from the adjusted end_y, so it matches the number of
                ' whole steps between the two rules.
                nlineCount = (end_y - start_y) / data_step
                Do While j < nlineCount
                    If nRow >= .RowCount Then Exit Do

                    newY = y
                    Dim y_when_return As Integer = y

                    Dim bLastline As Boolean = False, bExistInput As Boolean = False

                    ' If any column still holds carried text, the row is a continuation. In that
                    ' case only the carried pieces are printed, and columns without carried text
                    ' stay blank instead of being read from the sheet again.
                    For i = 0 To UBound(nWidth, 1)
                        If str행자료(i) <> "" Then
                            bExistInput = True
                            Exit For
                        End If
                    Next
                    For i = 0 To UBound(nWidth, 1)
                        y = newY
                        ' Centre and left aligned columns print from their left edge and may wrap
                        ' within their span. Every column here is set to C, so each takes this
                        ' branch.
                        If Align(i) = "C" Or Align(i) = "L" Then
                            newX = base_x + mm2unit(nLeft(i))
                            newX2 = base_x + mm2unit(nLeft(i + 1))
                            If str행자료(i) <> "" Then
                                sData = str행자료(i)
                            Else
                                sData = ""

                                If bExistInput = False Then
                                    sData = Trim(cls공통.checknull(.Cells(nRow, grid_index(i)).Text, "S"))

                                    ' Left-aligned columns would show a true or 1 cell as O and
                                    ' anything else as blank.
                                    If Align(i) = "L" Then
                                        If sData = "" Then sData = "false"
                                        If sData.ToLower = "true" Or sData.ToLower = "1" Then
                                            sData = "O"
                                        Else
                                            sData = ""
                                        End If
                                    End If
                                End If
                            End If

checkText_:
                            sze = e.Graphics.MeasureString(sData, font자료)
                            Dim sLeft As String = ""
                            ' When the text is wider than the column, characters are added one at
                            ' a time until the prefix overflows. The prefix before that character
                            ' is drawn, and the rest, starting at the overflowing character,
                            ' becomes sLeft.
                            If sze.Width > newX2 - newX Then

                                For nch As Integer = 1 To sData.Length
                                    sLeft &= Mid(sData, nch, 1)
                                    sze = e.Graphics.MeasureString(sLeft, font자료)
                                    If sze.Width > newX2 - newX Then
                                        sLeft = Mid(sData, nch)
                                        sData = Mid(sData, 1, nch - 1)
                                        Exit For
                                    End If
                                Next
                            End If

                            e.Graphics.DrawString(sData, font자료, brush, newX, y)

                            '줄바꿔서 출력
                            If sLeft = "" Then
                                str행자료(i) = ""
                            Else
                                ' The remainder goes to the next line of the same column. If that
                                ' line would reach end_y, the remainder is kept in str행자료 and the
                                ' page ends after this row.
                                y += data_step
                                If y >= end_y Then
                                    str행자료(i) = sLeft
                                    bLastline = True
                                Else
                                    sData = sLeft
                                    GoTo checkText_
                                End If
                            End If
                        Else
                            If bExistInput = False Then
                                str행자료(i) = ""
                                ' Right-aligned N columns print whole numbers with thousands
                                ' separators; other right-aligned columns go through
                                ' format_internal as a Double.
                                If Align(i) = "N" Then
                                    sData = Format(CInt(cls공통.checknull(.Cells(nRow, grid_index(i)).Text, "N")), "#,##0")
                                Else
                                    sData = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(nRow, grid_index(i)).Text, "D")))
                                End If
                                sze = e.Graphics.MeasureString(sData, font자료)

                                newX = base_x + mm2unit(nWidth(i)) - sze.Width
                                newX2 = base_x + mm2unit(nWidth(i))
                                e.Graphics.DrawString(sData, font자료, brush, newX, y)

                            End If
                        End If
                        ' Tracks the lowest line used by any column, so the next row starts below
                        ' the tallest wrapped cell.
                        If y > y_when_return Then
                            y_when_return = y
                        End If
                    Next

                    ' A row cut off at the page bottom does not advance nRow, so the next page
                    ' restarts on the same row with its carried text.
                    If bLastline = True Then Exit Do

                    j += 1
                    nRow += 1
                    y = y_when_return

                    y += data_step
                    ' Adds one blank step after every fifth row, at j = 5, 10 and so on, to group
                    ' rows visually.
                    If j Mod 5 = 0 Then
                        y += data_step
                    End If
                    If y >= end_y Then Exit Do
                Loop

                current_row = nRow
            End If

            If nRow >= .RowCount Then
                e.HasMorePages = False
            Else
                ' With a page range, output stops once the page numbered nPTo has been drawn, even
                ' if rows remain.
                If nRange = 2 And page_no >= nPTo Then
                    e.HasMorePages = False
                Else
                    e.HasMorePages = True
                End If
            End If

            ' Incremented for every page, including pages before the requested range.
            page_no += 1
            ' A page before nPFrom is not sent: the next page is drawn on the same sheet.
            If nRange = 2 And page_no <= nPFrom Then
                e.Graphics.Clear(Color.White)
                If e.HasMorePages Then GoTo nextPage_
            End If
        End With

    End Sub

#End Region

#Region "  기타 함수 들  "
    ''' <summary>
    ''' Prints the employee report, or previews it when b미리보기 is True. Printing needs the 인쇄 tool
    ''' enabled and an OK from the print dialog. The dialog allows page ranges, which pd1_PrintPage
    ''' reads from the printer settings. Preview skips the dialog and the log records and shows a
    ''' maximized preview of the same document.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)

        Dim bst As Boolean = True

        Dim bPrinted As Boolean

        Dim sCaption As String
        Dim sLogContent As String

        Try
            If Not ToolbarsManager.Tools("인쇄").SharedProps.Enabled Then
                Return
            End If

            bPrinted = False
            With UltraPrintDocument1

                .DocumentName = ScreenId
                ' The configured report printer is used only when cls인쇄 accepts its name;
                ' otherwise the document's current printer is kept.
                If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then
                    .PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명
                End If

                Dim pg As PageSettings
                pg = .DefaultPageSettings
                With pg
                    .Landscape = False
                    ' Colour printing is requested only when the printer supports it;
                    ' pd1_PrintPage switches the demo brush to gray on pages without colour.
                    .Color = .PrinterSettings.SupportsColor
                End With
                pg = Nothing

                If b미리보기 = False Then
                    With PrintDialog1
                        .AllowSomePages = True
                        .Document = UltraPrintDocument1
                        If .ShowDialog() = DialogResult.OK Then
                            bPrinted = True
                        End If
                    End With
                End If

                If bPrinted = True Then

                    If g_작업환경.b로그기록여부_출력 = True Then
                        sCaption = "자료 인쇄"
                        sLogContent = "직원정보" & " 인쇄"

                        cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, sLogContent & " 시작", sCaption, "1", "", 0)
                    End If

                    .Print()

                    If g_작업환경.b로그기록여부_출력 = True Then
                        cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, sLogContent & " 성공", sCaption, "1", "", 0)
                    End If
                End If
            End With

            If b미리보기 = True Then

                With PrintPreviewDialog1
                    .WindowState = FormWindowState.Maximized
                    .Document = UltraPrintDocument1
                    .ShowDialog()
                End With

            End If

        Catch ex As Exception
            bst = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' The failure record is written only for an exception; a cancelled print dialog logs
        ' nothing.
        If bst = False And g_작업환경.b로그기록여부_출력 = True Then
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, sLogContent & " 실패", sCaption, "1", "", 0)
        End If
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Treats a search as user activity by resetting the screen saver start time, then reloads the
    ''' employee grid.
    ''' </summary>
    Private Sub process검색()
        Dim bst As Boolean = True

        g_작업환경.화면보호기_시작시간 = Date.Now
        bst = displaySpread직원마스터()
    End Sub

#End Region



    Private m_bFirstRun As Boolean = True
#End Region


End Class
