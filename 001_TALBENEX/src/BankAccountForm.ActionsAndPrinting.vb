' Implements the bank account screen's toolbar actions: view, opening-balance, bank-info and
' deposit-type dialogs, discarding or restoring the selected account, exporting the grid to an
' Excel file, and a paged printout of the grid. Most action handlers first check that their
' toolbar tool is enabled, then act on the grid's active row. When the work environment enables
' logging, they write start, success and failure events around the change. Printing runs through
' print-document events: pd1_BeginPrint resets the shared page counter, row cursor, margins and
' carried-over cell text. pd1_PrintPage then draws one page per call and advances that state, so
' the next call continues where the last one stopped. The summary totals kept in form fields are
' reset by initResult, derived by calc예금합계 and shown by disResult, and the printout reads those
' displayed text boxes back for its header.
Option Explicit On

Partial Public Class BankAccountForm
    Inherits System.Windows.Forms.Form

    '인쇄 관련

    Private Sub process조회()
        ' Opens the account dialog in view mode for the active row's account, passing this form
        ' and the caller screen id; the dialog is created per call and disposed once ShowDialog
        ' returns.
        Dim dlg6210 As BankAccountEditForm

        Try
            If ToolbarsManager.Tools("조회").SharedProps.Enabled = False Then Exit Sub

            dlg6210 = New BankAccountEditForm

            Dim str계좌번호 As String

            ' With an empty grid the dialog still opens, but with an empty account number.
            If spread은행계좌.ActiveSheet.RowCount > 0 Then
                str계좌번호 = spread은행계좌.ActiveSheet.Cells(spread은행계좌.ActiveSheet.ActiveRowIndex, COL_계좌번호).Text
            Else
                str계좌번호 = ""
            End If

            dlg6210.m_strCallerID = cls공통.getScrId(ScreenId)
            dlg6210.m_dlg6200 = Me
            dlg6210.m_str작업종류 = DatabaseManager.cls작업종류.조회
            dlg6210.m_str계좌번호 = str계좌번호
            dlg6210.ShowDialog()
            dlg6210.Dispose()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Discards the active row's account, or restores it when the discarded-data checkbox is on;
    ''' the same toolbar tool serves both, its caption switched by set폐기버튼. ret stays True when the
    ''' user cancels or the discard is blocked, so only a False update or an exception writes the
    ''' failure log entry after the Try.
    ''' </summary>
    Private Sub process폐기()
        Dim ret As Boolean = True
        Dim strWork As String
        Dim strWorkName As String

        Try
            If ToolbarsManager.Tools("폐기").SharedProps.Enabled = False Then Exit Sub

            If 0 >= spread은행계좌.ActiveSheet.Rows.Count Then Exit Sub

            ' Column 0 holds a combined value split by getSplitValue: part 0 is used as the bank
            ' name and part 1 as the deposit kind; rows whose second part is empty are left
            ' untouched.
            Dim strSplitData As String = Trim(spread은행계좌.ActiveSheet.Cells(spread은행계좌.ActiveSheet.ActiveRowIndex, 0).Text)
            Dim strBankName As String = cls공통.getSplitValue(strSplitData, 0)
            Dim strBankKind As String = cls공통.getSplitValue(strSplitData, 1)

            If strBankKind <> "" Then
                Dim strOpenId As String = Trim(spread은행계좌.ActiveSheet.Cells(spread은행계좌.ActiveSheet.ActiveRowIndex, COL_개설번호).Text)
                Dim strAccountNo As String = Trim(spread은행계좌.ActiveSheet.Cells(spread은행계좌.ActiveSheet.ActiveRowIndex, COL_계좌번호).Text)

                If chk폐기여부.Checked = True Then        '폐기된 자료를 복원합니다
                    ' Style 52 shows Yes/No buttons with an exclamation icon; any answer but Yes
                    ' leaves through Exit Try with ret still True.
                    If MsgBox("계좌번호 [" & strAccountNo & "]를 복원합니다." & vbCrLf & vbCrLf & _
                    "이 계좌를 복원 하시겠습니까?", 52) <> vbYes Then
                        Exit Try
                    End If

                    ' strWork and strWorkName are set only when discard logging is on, and the
                    ' success and failure entries reuse them.
                    If g_작업환경.b로그기록여부_폐기 Then
                        strWorkName = "자료 복원"
                        strWork = "은행계좌 복원 [" & strBankName & "," & strAccountNo & "-" & strBankKind & "-" & strOpenId & "]"
                        cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strWork & " 시작", strWorkName, "1", "", 0)
                    End If

                    ' False clears the discarded flag for this kind and opening number; a False
                    ' return skips the success entry and the row removal.
                    ret = m_cls은행계좌.update폐기여부(strBankKind, strOpenId, False)
                    If Not ret Then Exit Try

                    If g_작업환경.b로그기록여부_폐기 Then cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strWork & " 성공", strWorkName, "1", "", 0)
                Else
                    ' A remaining current balance blocks discarding outright, while existing
                    ' transaction history only warns, because discarded accounts can still be
                    ' found by searching discarded data.
                    If cls은행계좌내역.exist현잔액(strBankKind, strOpenId) = True Then
                        MsgBox("해당 계좌는 현잔액이 남아 있습니다." & vbCrLf & vbCrLf & "현잔액이 남아있는 계좌는 폐기할 수 없습니다.", 48)
                        Exit Try
                    End If

                    If cls은행계좌내역.exist계좌내역(strBankKind, strOpenId) = True Then
                        MsgBox("해당 계좌는 거래내역이 등록되어 있습니다." & vbCrLf & vbCrLf & "계좌를 폐기한 후 폐기된 계좌의 거래내역을 조회하려면" & vbCrLf & vbCrLf & _
                        "이 화면에서 [폐기된자료]를 검색한 후 계좌번호를 선택하여" & vbCrLf & vbCrLf & "계좌내역을 조회하십시오.", 48)
                    End If

                    If MsgBox("계좌번호 [" & strAccountNo & "]를 폐기합니다." & vbCrLf & vbCrLf & _
                    "폐기된 계좌는 복원이 가능합니다." & vbCrLf & vbCrLf & _
                    "이 계좌를 폐기 하시겠습니까?", 52) <> vbYes Then
                        Exit Try
                    End If

                    If g_작업환경.b로그기록여부_폐기 Then
                        strWorkName = "자료 폐기"
                        strWork = "은행계좌 폐기 [" & strBankName & "," & strAccountNo & "-" & strBankKind & "-" & strOpenId & "]"
                        cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strWork & " 시작", strWorkName, "1", "", 0)
                    End If

                    ' True marks the account discarded.
                    ret = m_cls은행계좌.update폐기여부(strBankKind, strOpenId, True)
                    If Not ret Then Exit Try

                    If g_작업환경.b로그기록여부_폐기 Then cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strWork & " 성공", strWorkName, "1", "", 0)
                End If

                ' The changed row is removed from the grid in both branches instead of rerunning
                ' the search, and m_bModified records that data changed.
                With spread은행계좌.ActiveSheet
                    .RemoveRows(.ActiveRowIndex, 1)
                End With
                m_bModified = True
            End If

        Catch ex As Exception
            ret = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Placed after the Try so that a False update result and a caught exception are both
        ' logged as failures.
        If Not ret And g_작업환경.b로그기록여부_폐기 Then cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strWork & " 실패", strWorkName, "1", "", 0)
    End Sub

    Private Sub process은행정보()
        Dim dlg6211 As BankInfoForm

        ' Opens the bank information dialog modally with the caller screen id and disposes it once
        ' it closes.
        dlg6211 = New BankInfoForm
        With dlg6211
            .m_strCallerID = cls공통.getScrId(ScreenId)
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub process예금종류()
        Dim dlg6212 As DepositTypeForm

        ' Same modal pattern as process은행정보, for the deposit type dialog.
        dlg6212 = New DepositTypeForm
        With dlg6212
            .m_strCallerID = cls공통.getScrId(ScreenId)
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub process찾기()
    End Sub

    ''' <summary>
    ''' Exports the grid to an .xls file in the output document folder, allowed only with a valid
    ''' license key.
    ''' </summary>
    Private Sub process엑셀파일로저장()

        Dim ret As Boolean = True
        Dim strWork As String
        Dim strWorkName As String

        Try
            Dim strFileName As String, strMessage As String

            If ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub

            ' A missing key and a wrong key give different messages; either is thrown so the
            ' shared Catch shows it and the failure entry is written.
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                If g_작업환경.인증키 = "" Then
                    strMessage = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & _
                    "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    strMessage = "잘못된 인증키입니다." & vbCrLf & _
                    "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(strMessage)
            End If

            ' The name joins the screen id and today's date in the culture's short date format, so
            ' exports made on the same day get the same name.
            strFileName = cls작업환경.출력문서폴더 & "\" & ScreenId & "_" & System.DateTime.Now.ToShortDateString & ".xls"

            If g_작업환경.b로그기록여부_출력 Then
                strWorkName = "자료 엑셀저장"
                strWork = "은행계좌 엑셀저장 [" & strFileName & "]"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strWork & " 시작", strWorkName, "1", "", 0)
            End If

            ' Protection is switched off on all sheets before saving and is not switched back on
            ' in this method.
            With spread은행계좌
                Dim i As Integer
                For i = 0 To .Sheets.Count - 1
                    .Sheets(i).Protect = False
                Next
            End With

            ' Only custom column header rows are written with the data; a False return counts as a
            ' failure and is logged after the Try.
            ret = spread은행계좌.SaveExcel(strFileName, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)

            If Not ret Then Exit Try

            If g_작업환경.b로그기록여부_출력 Then cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strWork & " 성공", strWorkName, "1", "", 0)

        Catch ex As Exception
            ret = False
            disErrMsg(ScreenId, "엑셀파일로 저장중 오류가 발생하였습니다.", ex, 0)
        End Try

        If Not ret And g_작업환경.b로그기록여부_출력 Then cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strWork & " 실패", strWorkName, "1", "", 0)
    End Sub

    '환경설정 단위로 변환
    Private Function mm2unit(ByVal mm As Double) As Integer
        ' Converts millimetres to the work environment's print unit and rounds to an Integer, so
        ' every layout position built from it is a whole number of units.
        mm2unit = CInt(cls작업환경.mm2punit(CSng(mm)))
    End Function

    '환경설정 단위를 mm로 변환
    Private Function unit2mm(ByVal unit As Double) As Integer
        ' Reverse of mm2unit through punit2mm, also rounded to an Integer, so fractional
        ' millimetres are lost.
        unit2mm = CInt(cls작업환경.punit2mm(CSng(unit)))
    End Function

    ''' <summary>
    ''' Runs before the first page and resets everything pd1_PrintPage carries between pages;
    ''' without it, a second print or preview would resume from the previous job's page number, row
    ''' and carried text.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        Dim start_index As Integer

        With g_작업환경
            ' Margins come from the report settings in millimetres; every drawn position is offset
            ' from base_x and base_y.
            base_x = mm2unit(.일반보고서_여백_왼쪽)
            base_y = mm2unit(.일반보고서_여백_위쪽)
        End With

        ' Clears the carried-over overflow text for each column index up to COL_개설번호.
        For start_index = 0 To COL_개설번호
            str행자료(start_index) = ""
        Next

        ' The data font is sized in millimetres, and its size also sets the row step in
        ' pd1_PrintPage.
        FSIZE_자료 = CSng(g_작업환경.일반보고서_자료글꼴_크기)
        font자료 = New Font(g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)

        page_no = 1
        current_row = 0
    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

    End Sub

    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
    End Sub

    ''' <summary>
    ''' Draws one page per call: centred title, criteria and totals lines, column titles, a band of
    ''' data rows, then the company name and a footer under the band. A wrapped cell that reaches
    ''' the band's bottom leaves its remainder in str행자료, and its row is finished on the next page.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim pageskip As Integer, from_page As Integer
        Dim x As Single, xx As Single, y As Single
        Dim most_rows As Integer
        Dim i As Integer, j As Integer
        Dim c_size As SizeF
        Dim most As Integer
        Dim maxpos As Integer, count_row As Integer, current_page As Integer
        Dim spaceOfRow As Integer

        Dim left_margin As Single, top_margin As Single
        Dim str자료 As String
        Dim str자료2 As String, str상호 As String
        Dim bFlag As Boolean, bRemain As Boolean
        Dim string_x As Single
        Dim string_y As Single
        Dim string_x_end As Single

' restart_page is re-entered for pages before FromPage in a SomePages range; each pass reuses the
' same Graphics, which is cleared below.
restart_page:
        current_page = page_no
        pageskip = e.PageSettings.PrinterSettings.PrintRange
        from_page = e.PageSettings.PrinterSettings.FromPage

        ' most is the last requested page and matters only when PrintRange is SomePages.
        most = e.PageSettings.PrinterSettings.ToPage

        ' On monochrome output the watermark brush becomes light gray; in colour the brush set
        ' elsewhere is kept.
        If e.PageSettings.Color = False Then
            demoBrush = New SolidBrush(Color.LightGray)
        End If

        e.Graphics.Clear(Color.White)

        Dim paper_width As Double
        Dim paper_height As Double

        most_rows = current_row

        ' Fixed drawing area in millimetres inside the margins, used for line widths and the
        ' bottom of the row band.
        paper_width = 195     'A4 용지 폭
        paper_height = 263    'A4 용지 길이

        With spread은행계좌.ActiveSheet

            ' Pages are drawn only when PrintRange is 0 (AllPages), or 2 (SomePages) with page_no
            ' up to ToPage. Pages before FromPage are laid out to consume their rows, then
            ' cleared and not emitted.
            If (pageskip = 0 Or (pageskip = 2 And current_page <= most)) And most_rows < .RowCount Then
                left_margin = base_x + mm2unit(paper_width / 2)
                top_margin = base_y + mm2unit(1)
                string_x = left_margin
                string_y = top_margin
                c_size = e.Graphics.MeasureString(ScreenId, font제목)
                ' Centres the title by subtracting half its measured width from the mid-page
                ' point.
                string_x = left_margin - (c_size.Width / 2)
                e.Graphics.DrawString(ScreenId, font제목, brush, string_x, string_y)

                left_margin = base_x + mm2unit(1)
                top_margin = base_y + mm2unit(10)
                string_x = left_margin
                string_y = top_margin

                '조건부 출력
                str자료 = "기준일: " & g_작업환경.작업일자.ToShortDateString()
                ' The header copies the filter combo's first part and the totals text boxes as
                ' currently shown, so it reflects the last disResult call rather than recomputing
                ' anything.
                str자료 = str자료 & ", 예금종류: " & cls공통.getSplitValue(cb예금종류.Text, 0)
                str자료 = str자료 & ", 자료개수: " & ed자료개수.Text & "개"

                e.Graphics.DrawString(str자료, font거래처, brush, string_x, string_y)
                string_y = string_y + mm2unit(3.3)
                string_x = left_margin

                str자료 = "기초잔액합계: " & ed기초잔액합계.Text & g_작업환경.화폐단위
                str자료 = str자료 & ", 현잔액합계: " & ed현잔액합계.Text & g_작업환경.화폐단위
                str자료 = str자료 & ", 차입금합계: " & ed차입금합계.Text & g_작업환경.화폐단위
                str자료 = str자료 & ", 예금합계: " & ed예금합계.Text & g_작업환경.화폐단위
                e.Graphics.DrawString(str자료, font거래처, brush, string_x, string_y)

                string_y = string_y + mm2unit(3.3)
                string_y = string_y + mm2unit(0.5)

                x = base_x
                xx = x + mm2unit(paper_width)
                y = string_y

                e.Graphics.DrawLine(pen, x, string_y, xx, y)
                string_y = string_y + mm2unit(1)

                Dim aTitle() As String
                Dim aAlign() As String
                Dim aCol() As String
                ReDim aTitle(7)
                ReDim aAlign(7)
                ReDim aCol(7)

                '제목줄
                aTitle(0) = "은행명"
                aTitle(1) = "예금종류"
                aTitle(2) = "계정과목"
                aTitle(3) = "계좌번호"
                aTitle(4) = "계좌명"
                aTitle(5) = "예금주"
                aTitle(6) = "기초잔액"
                aTitle(7) = "현잔액"

                ' C columns start at COL_ALIGN_X and may wrap; D columns are right-aligned to
                ' COL_ALIGN_END_X and printed as formatted amounts.
                aAlign(0) = "C"
                aAlign(1) = "C"
                aAlign(2) = "C"
                aAlign(3) = "C"
                aAlign(4) = "C"
                aAlign(5) = "C"
                aAlign(6) = "D"
                aAlign(7) = "D"

                ' Maps each printed column to a sheet column; printed order differs from sheet
                ' order, e.g. printed column 2 reads sheet column 8 and printed column 6 reads
                ' column 9.
                aCol(0) = CStr(0)
                aCol(1) = CStr(1)
                aCol(2) = CStr(8)
                aCol(3) = CStr(2)
                aCol(4) = CStr(3)
                aCol(5) = CStr(4)
                aCol(6) = CStr(9)
                aCol(7) = CStr(COL_현잔액)

                Dim COL_PRINT_SIZE() As Double
                ReDim COL_PRINT_SIZE(7)

                COL_PRINT_SIZE(0) = 20
                COL_PRINT_SIZE(1) = 20
                COL_PRINT_SIZE(2) = 20
                COL_PRINT_SIZE(3) = 35
                COL_PRINT_SIZE(4) = 40
                COL_PRINT_SIZE(5) = 20
                COL_PRINT_SIZE(6) = 21
                COL_PRINT_SIZE(7) = 21

                Dim COL_ALIGN_X() As Double
                Dim COL_ALIGN_END_X() As Double
                ReDim COL_ALIGN_END_X(7)
                ReDim COL_ALIGN_X(6)
                ' Positions are millimetres from base_x. COL_ALIGN_X has one entry fewer, because
                ' only the C columns (indexes 0 to 5) use the next column's start as their right
                ' edge.
                COL_ALIGN_END_X(0) = 21
                COL_ALIGN_END_X(1) = 41
                COL_ALIGN_END_X(2) = 71
                COL_ALIGN_END_X(3) = 96
                COL_ALIGN_END_X(4) = 131
                COL_ALIGN_END_X(5) = 152
                COL_ALIGN_END_X(6) = 173
                COL_ALIGN_END_X(7) = 194

                COL_ALIGN_X(0) = 1
                COL_ALIGN_X(1) = 21
                COL_ALIGN_X(2) = 41
                COL_ALIGN_X(3) = 61
                COL_ALIGN_X(4) = 96
                COL_ALIGN_X(5) = 131
                COL_ALIGN_X(6) = 152

                For i = 0 To UBound(COL_ALIGN_END_X)
                    str자료 = aTitle(i)

                    ' Titles use the same alignment rule as the data, measuring right-aligned
                    ' titles against their end position.
                    If aAlign(i) = "C" Then
                        string_x = base_x + mm2unit(COL_ALIGN_X(i))
                    Else
                        c_size = e.Graphics.MeasureString(str자료, font자료타이틀)
                        string_x = base_x + mm2unit(COL_ALIGN_END_X(i)) - c_size.Width
                    End If

                    e.Graphics.DrawString(str자료, font자료타이틀, brush, string_x, string_y)
                Next


                string_y = string_y + mm2unit(3.3)
                string_y = string_y + mm2unit(1)
                y = string_y
                string_x = base_x

                'line 을 그린다
                e.Graphics.DrawLine(pen, string_x, string_y, xx, y)
                string_y = string_y + mm2unit(0.5)

                ' start_y marks the first data line, and end_y begins as the bottom of the A4 area
                ' before being snapped below.
                start_y = CInt(string_y)
                end_y = base_y + mm2unit(paper_height)
                ' The row step is the data font size plus 0.5 mm in units; e.g. a 3 mm font gives
                ' mm2unit(3.5).
                data_step = mm2unit(FSIZE_자료 + 0.5)

                ' Shrinks the data area to a whole number of row steps. For example, 1000 units of
                ' space with a 45-unit step gives 22 rows and end_y = start_y + 990. The division
                ' truncates, so end_y never passes the bottom margin.
                spaceOfRow = (end_y - start_y) \ data_step

                end_y = start_y + (spaceOfRow * data_step)

                x = base_x
                string_y = end_y
                xx = base_x + mm2unit(paper_width)
                y = string_y

                ' The closing line is drawn at the snapped end_y, and the company name and footer
                ' go just under it.
                e.Graphics.DrawLine(pen, x, string_y, xx, y)

                string_y = string_y + mm2unit(0.5)

                string_x = base_x + mm2unit(1)
                str상호 = g_작업환경.회사정보.상호

                '추가된부분  -- 2011.2.28일
                If Not g_작업환경.환경설정.valid인증키(g_작업환경) Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                    str상호 = cls환경설정.GetDecodedManSangTable()
                    e.Graphics.DrawString(str상호, fontDemo, demoBrush, base_x, CSng(base_y + 292.25))
                    e.Graphics.DrawString(str상호, fontDemo, demoBrush, base_x, CSng(base_y + 876.75))
                End If

                e.Graphics.DrawString(str상호, font상호, brush, string_x, string_y)

                'Page 번호 출력
                string_x = base_x + mm2unit(paper_width)
                ' The footer is right-aligned at the paper width: product name and version, the
                ' current time in sortable universal form without its trailing Z, and the page
                ' number with thousands separators.
                str자료 = Application.ProductName & "(" & Application.ProductVersion & ")" & "  " & DateTime.Now.ToString("u").Replace("Z", "") & "  " & "Page: " & Format(page_no, "#,##0")
                c_size = e.Graphics.MeasureString(str자료, font페이지)
                string_x = string_x - c_size.Width
                e.Graphics.DrawString(str자료, font페이지, brush, string_x, string_y)

                left_margin = base_x + mm2unit(1)

                top_margin = start_y

                count_row = 0

                ' Recomputed from the snapped end_y, so the division is exact and yields the same
                ' count as above.
                spaceOfRow = CInt((end_y - start_y) / data_step)

                string_y = top_margin

                ' Each pass prints one grid row, possibly over several lines; the loop ends at the
                ' row limit, at the grid's last row, or when a wrapped cell reaches end_y.
                While count_row < spaceOfRow
                    If most_rows >= .RowCount Then Exit While
                    y = string_y

                    maxpos = CInt(string_y)
                    bFlag = False
                    bRemain = False

                    '************************멀티라인
                    For i = 0 To UBound(COL_ALIGN_END_X)
                        If str행자료(i) <> "" Then
                            bRemain = True
                            Exit For
                        End If
                    Next

                    For i = 0 To UBound(COL_ALIGN_END_X)
                        string_y = y

                        If aAlign(i) = "C" Then
                            string_x = base_x + mm2unit(COL_ALIGN_X(i))
                            ' A C column's right edge is the next column's start, e.g. column 0
                            ' runs from 1 to 21 mm, giving 20 mm of width.
                            string_x_end = base_x + mm2unit(COL_ALIGN_X(i + 1))
                            If str행자료(i) <> "" Then
                                str자료 = str행자료(i)
                                GoTo continue_multiline
                            End If

                            str자료 = ""

                            If bRemain = False Then
                                str자료 = Trim(cls공통.checknull(.Cells(most_rows, CInt(aCol(i))).Text, "S"))
                            End If

continue_multiline:

                            c_size = e.Graphics.MeasureString(str자료, font자료)
                            str자료2 = ""
                            ' Wrapping measures growing prefixes one character at a time. At the
                            ' first prefix wider than the column, the earlier characters stay on
                            ' this line and the rest moves to str자료2; e.g. if 8 of 10 characters
                            ' fit, 2 continue on the next line.
                            If c_size.Width > string_x_end - string_x Then
                                For j = 1 To str자료.Length
                                    str자료2 = str자료2 + Mid(str자료, j, 1)

                                    c_size = e.Graphics.MeasureString(str자료2, font자료)
                                    If c_size.Width > string_x_end - string_x Then

                                        str자료2 = Mid(str자료, j)
                                        str자료 = Mid(str자료, 1, j - 1)
                                        Exit For
                                    End If
                                Next
                            End If

                            e.Graphics.DrawString(str자료, font자료, brush, string_x, string_y)

                            ' With leftover text the column moves down one step. If that reaches
                            ' end_y, the leftover is saved for the next page and bFlag stops the
                            ' row loop; otherwise the code jumps back to draw the next line.
                            If str자료2 = "" Then
                                str행자료(i) = ""
                            Else
                                string_y = string_y + data_step
                                If string_y >= end_y Then
                                    str행자료(i) = str자료2
                                    bFlag = True
                                Else
                                    str자료 = str자료2
                                    GoTo continue_multiline
                                End If
                            End If
                        Else
                            ' Amount columns are drawn only on a row's first pass, right-aligned
                            ' by measuring the formatted text; on a carried-over pass they are
                            ' already on the previous page.
                            If bRemain = False Then
                                str행자료(i) = ""
                                If aAlign(i) = "N" Then
                                    str자료 = Format(CInt(cls공통.checknull(.Cells(most_rows, CInt(aCol(i))).Text, "N")), "#,##0")
                                Else
                                    str자료 = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(most_rows, CInt(aCol(i))).Text, "D")))
                                End If
                                c_size = e.Graphics.MeasureString(str자료, font자료)
                                string_x = base_x + mm2unit(COL_ALIGN_END_X(i)) - c_size.Width
                                string_x_end = base_x + mm2unit(COL_ALIGN_END_X(i))
                                e.Graphics.DrawString(str자료, font자료, brush, string_x, string_y)
                            End If
                        End If

                        ' maxpos tracks the lowest line any column reached, so the next row starts
                        ' below the tallest wrapped cell.
                        If string_y > maxpos Then
                            maxpos = CInt(string_y)
                        End If
                    Next

                    ' On overflow the row is not counted, so the next page resumes the same grid
                    ' row with bRemain set.
                    If bFlag Then
                        Exit While
                    End If

                    count_row = count_row + 1
                    most_rows = most_rows + 1
                    string_y = maxpos
                    string_y = string_y + data_step

                    ' An extra blank step follows every fifth row on the page; e.g. after rows 5
                    ' and 10 the gap doubles.
                    If count_row Mod 5 = 0 Then
                        string_y = string_y + data_step
                    End If

                    If string_y >= end_y Then
                        Exit While
                    End If
                End While

                ' Saves the next unprinted row for the following call.
                current_row = most_rows
            End If

            ' Printing ends when all rows are out or, for SomePages, when the last requested page
            ' is reached; page_no grows on every call, skipped pages included.
            If most_rows >= .RowCount Then
                e.HasMorePages = False
            ElseIf pageskip = 2 And current_page >= most Then
                e.HasMorePages = False
            Else
                e.HasMorePages = True
            End If

            page_no = page_no + 1
            ' The jump needs HasMorePages, so a range that starts past the last page ends instead
            ' of looping.
            If pageskip = 2 And current_page < from_page And e.HasMorePages Then GoTo restart_page
        End With
    End Sub

    ''' <summary>
    ''' Prints the grid through UltraPrintDocument1, or shows a maximised preview when b미리보기 is
    ''' True. Preview skips the print dialog and the print log entries, and the preview dialog then
    ''' raises the same page events to render.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)

        Dim ret As Boolean = True
        Dim strWork As String
        Dim strWorkName As String
        Dim bPrint As Boolean

        Try
            If ToolbarsManager.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub

            bPrint = False
            With UltraPrintDocument1
                .DocumentName = ScreenId
                ' The configured printer is used only if cls인쇄 accepts the name; otherwise the
                ' document keeps its default printer.
                If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then .PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명

                With .DefaultPageSettings
                    .Landscape = False

                    ' Colour follows printer support, which decides the watermark brush in
                    ' pd1_PrintPage.
                    .Color = .PrinterSettings.SupportsColor
                End With

                If Not b미리보기 Then
                    With PrintDialog1
                        ' AllowSomePages lets the user pick a page range, which pd1_PrintPage
                        ' reads through PrintRange, FromPage and ToPage.
                        .AllowSomePages = True
                        .Document = UltraPrintDocument1

                        ' Cancelling leaves bPrint False, so nothing prints and nothing is logged.
                        If .ShowDialog() = DialogResult.OK Then bPrint = True
                    End With
                End If

                If bPrint Then

                    If g_작업환경.b로그기록여부_출력 Then
                        strWorkName = "자료 인쇄"
                        strWork = "은행계좌 인쇄"
                        cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strWork & " 시작", strWorkName, "1", "", 0)
                    End If

                    .Print()

                    If g_작업환경.b로그기록여부_출력 Then cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strWork & " 성공", strWorkName, "1", "", 0)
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
            ret = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If Not ret And g_작업환경.b로그기록여부_출력 Then cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strWork & " 실패", strWorkName, "1", "", 0)
    End Sub

    ''' <summary>
    ''' Opens the opening-balance dialog for the active row's account and, if the dialog reports a
    ''' change, reruns the search and restores the selection; with an empty grid it does nothing.
    ''' </summary>
    Private Sub process기초잔액수정()
        Dim dlg6220 As OpeningBalanceForm
        Try
            If ToolbarsManager.Tools("기초잔액등록").SharedProps.Enabled = False Then Exit Sub

            Dim str계좌번호 As String
            Dim nRow As Integer

            If spread은행계좌.ActiveSheet.RowCount > 0 Then
                str계좌번호 = spread은행계좌.ActiveSheet.Cells(spread은행계좌.ActiveSheet.ActiveRowIndex, COL_계좌번호).Text
            Else
                Exit Sub
            End If

            dlg6220 = New OpeningBalanceForm
            With dlg6220
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_dlg6200 = Me
                .m_str계좌번호 = str계좌번호
                .Opacity = 10           '투명도 조절
                .ShowDialog()
                If .m_bModified Then
                    With spread은행계좌.ActiveSheet
                        nRow = .ActiveRowIndex
                        ' process검색 rebuilds the grid, so the old index is clamped: e.g. index 9
                        ' with 8 rows afterwards becomes 7, and an empty grid gives -1, which
                        ' leaves the active row unset.
                        process검색()
                        If nRow >= .RowCount Then
                            nRow = .RowCount - 1
                        End If
                        If nRow >= 0 Then
                            .ActiveRowIndex = nRow
                        End If
                    End With
                End If
                .Dispose()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the opening balance aggregation with a wait cursor. The cursor reset sits outside the
    ''' Try so it also runs after an error, and the completion message appears only when requested
    ''' and the call returned True.
    ''' </summary>
    Private Sub process기초잔액집계(Optional ByVal b메시지표시 As Boolean = True)
        Dim bFlag As Boolean = False

        Try
            If ToolbarsManager.Tools("기초잔액집계").SharedProps.Enabled = False Then Exit Sub

            Me.Cursor = Cursors.WaitCursor
            bFlag = m_cls은행계좌.기초잔액집계()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default

        If b메시지표시 And bFlag Then
            MsgBox("기초잔액 집계작업이 정상적으로 완료되었습니다.", 64, "작업완료")
        End If
    End Sub

    Private Sub process닫기()
        Try
            ' Closing goes through the form's normal close path; an exception raised there is
            ' shown instead of propagated.
            Me.Close()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub initResult()
        ' Zeroes the four totals; the row count m_n자료개수 is not touched here.
        m_d기초잔액합계 = 0.0
        m_d현잔액합계 = 0.0
        m_d차입금합계 = 0.0
        m_d예금합계 = 0.0

    End Sub

    Private Sub calc예금합계()
        ' The deposit total is the current balance total minus the borrowing total; e.g. 5,000,000
        ' and 1,200,000 give 3,800,000.
        m_d예금합계 = m_d현잔액합계 - m_d차입금합계
    End Sub

    Private Sub disResult()
        ' Amounts are formatted by format_internal, and the printout header reads these text boxes
        ' back.
        ed자료개수.Text = Format(m_n자료개수, "#,##0")
        ed기초잔액합계.Text = cls작업환경.format_internal(m_d기초잔액합계)
        ed현잔액합계.Text = cls작업환경.format_internal(m_d현잔액합계)
        ed차입금합계.Text = cls작업환경.format_internal(m_d차입금합계)
        ed예금합계.Text = cls작업환경.format_internal(m_d예금합계)

    End Sub

    Private Sub set폐기버튼()
        Dim toolName As String
        Dim toolText As String

        ' Relabels the shared 폐기 tool so it reads as restore while discarded data is shown,
        ' matching the branch process폐기 takes; the tool key itself stays the same.
        If chk폐기여부.Checked Then
            toolName = "복원(F4)"
            toolText = "선택한 자료를 복원합니다."
        Else
            toolName = "폐기(F4)"
            toolText = "선택한 자료를 폐기합니다."
        End If
        ToolbarsManager.Tools("폐기").SharedProps.Caption = toolName
        ToolbarsManager.Tools("폐기").SharedProps.ToolTipText = toolText
    End Sub

End Class
