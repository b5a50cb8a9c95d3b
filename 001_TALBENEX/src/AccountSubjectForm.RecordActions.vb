' Toolbar actions and printing for the account-subject grid spread계정과목. The add, edit, view,
' discard and Excel export actions each return quietly when their toolbar tool is disabled, and
' the first four take the active row's code from column 4. Add, edit and view open a modal
' AccountSubjectForm2 carrying a work type and that code. Discard/restore changes a flag through
' m_cls계정과목 and drops the row, search reloads through displaySpread, and export writes the grid to
' a dated file. The pd1_ print handlers need pd1_BeginPrint to reset page_no, current_row and the
' carry-over buffer str행자료 before pd1_PrintPage advances them page by page.
Imports FarPoint.Win.Spread
Imports Infragistics.Win.UltraWinToolbars


Partial Public Class AccountSubjectForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Opens the entry dialog in add mode, seeding it with the category, group and internal code of
    ''' the record behind the active row so a new subject starts in the same place.
    ''' </summary>
    Private Sub process추가()
        Try

            ' The disabled check makes keyboard or menu calls obey the toolbar state, not just
            ' button clicks.
            With Me.MainToolbarsManager.Tools("추가").SharedProps
                If .Enabled = False Then
                    Exit Sub
                End If
            End With

            Dim f As AccountSubjectForm2 = New AccountSubjectForm2
            ' Starts empty so that with no rows the dialog still opens, receiving an empty code
            ' and no seeded fields.
            Dim str수정코드 As String = ""
            With Me.spread계정과목.ActiveSheet
                If .RowCount > 0 Then
                    str수정코드 = Trim(.Cells(.ActiveRowIndex, 4).Text)
                    ' The dialog fields are filled only when this lookup returns True; otherwise
                    ' they keep their defaults but the code is still passed.
                    If m_cls계정과목.get계정과목레코드(str수정코드, m_cls계정과목) Then
                        f.m_str계정분류코드 = m_cls계정과목.계정대분류
                        f.m_str계정분류명 = m_cls계정과목.계정대분류명
                        f.m_str계정그룹코드 = m_cls계정과목.그룹식별자코드
                        f.m_str계정그룹명 = m_cls계정과목.그룹식별자
                        f.m_str내부계정코드 = m_cls계정과목.내부계정코드
                    End If
                End If
            End With

            f.m_str작업종류 = DatabaseManager.cls작업종류.추가
            f.m_str계정코드 = str수정코드
            f.m_strCallerID = getScrId(ScreenId)
            f._callerForm = Me
            ' ShowDialog blocks until the dialog closes, so Dispose runs only after the user is
            ' done with it.
            f.ShowDialog()
            f.Dispose()

        Catch ex As Exception
            MsgBox(ex.ToString, vbCritical)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the same dialog in edit mode for the active row; unlike add, nothing but the code is
    ''' passed in, so the dialog must load the record itself.
    ''' </summary>
    Private Sub process수정()
        Try

            With Me.MainToolbarsManager.Tools("수정").SharedProps
                If .Enabled = False Then
                    Exit Sub
                End If
            End With
            Dim f As AccountSubjectForm2 = New AccountSubjectForm2
            Dim str수정코드 As String
            With Me.spread계정과목.ActiveSheet
                If .RowCount > 0 Then
                    ' Column 4 holds the account code in every action of this file; the value is
                    ' trimmed because the grid text may carry padding.
                    str수정코드 = Trim(.Cells(.ActiveRowIndex, 4).Text)
                Else
                    str수정코드 = ""
                End If
            End With

            f.m_str작업종류 = DatabaseManager.cls작업종류.수정
            f.m_str계정코드 = str수정코드
            f.m_strCallerID = getScrId(ScreenId)
            f._callerForm = Me
            f.ShowDialog()
            f.Dispose()

        Catch ex As Exception
            MsgBox(ex.ToString, vbCritical)
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as edit but with the view work type, so the dialog gets the code and decides what
    ''' may be changed.
    ''' </summary>
    Private Sub process조회()
        Try

            With Me.MainToolbarsManager.Tools("조회").SharedProps
                If .Enabled = False Then
                    Exit Sub
                End If
            End With
            Dim f As AccountSubjectForm2 = New AccountSubjectForm2
            Dim str수정코드 As String
            With Me.spread계정과목.ActiveSheet
                If .RowCount > 0 Then
                    str수정코드 = Trim(.Cells(.ActiveRowIndex, 4).Text)
                Else
                    str수정코드 = ""
                End If
            End With
            f.m_str작업종류 = DatabaseManager.cls작업종류.조회
            f.m_str계정코드 = str수정코드
            f.m_strCallerID = getScrId(ScreenId)
            f._callerForm = Me
            f.ShowDialog()
            f.Dispose()

        Catch ex As Exception
            MsgBox(ex.ToString, vbCritical)
        End Try
    End Sub
    ''' <summary>
    ''' One tool does both discard and restore: the caption picks the direction, the row's flags are
    ''' checked, the user confirms, then the flag is written and the row leaves the grid.
    ''' </summary>
    Private Sub process폐기()
        ' Starts True so exits taken before the update (disabled tool, empty grid, failed checks,
        ' a No answer) leave through Exit Sub and never reach the failure log at ENDPROC.
        Dim b_result As Boolean = True
        Dim str작업내역 As String = Nothing
        Dim str로그 As String = Nothing
        Try

            With Me.MainToolbarsManager.Tools("폐기").SharedProps
                If .Enabled = False Then
                    Exit Sub
                End If
            End With

            ' Any caption other than exactly "폐기(F4)" means restore, so the caption text and this
            ' literal must stay in step.
            Dim str작업종류 As String = Me.MainToolbarsManager.Tools("폐기").SharedProps.Caption
            Dim strNext작업종류 As String
            If str작업종류 = "폐기(F4)" Then
                strNext작업종류 = "폐기"
            Else
                strNext작업종류 = "복원"
            End If

            Dim str폐기된자료 As String
            With Me.spread계정과목.ActiveSheet
                If .RowCount <= 0 Then
                    Exit Sub
                End If

                ' Column 14 is read as the discarded flag: "Y" (any case, after ToUpper) means
                ' already discarded, and a discard on such a row or a restore on any other row
                ' stops with a message.
                str폐기된자료 = checknull(.Cells(.ActiveRowIndex, 14).Text, "S").ToUpper
                If strNext작업종류 = "폐기" And str폐기된자료 = "Y" Then
                    MsgBox("이미 폐기된 자료입니다.", vbInformation)
                    Exit Sub
                End If
                If strNext작업종류 = "복원" And str폐기된자료 <> "Y" Then
                    MsgBox("폐기된 자료가 아닙니다.", vbInformation)
                    Exit Sub
                End If

                ' Column 13 equal to "false" in any case blocks both directions; any other text,
                ' empty included, lets the action go on.
                str폐기된자료 = checknull(.Cells(.ActiveRowIndex, 13).Text, "S")
                If str폐기된자료.ToLower = "false" Then
                    MsgBox(strNext작업종류 & "할 수 없는 계정과목입니다.", vbExclamation)
                    Exit Sub
                End If

                If strNext작업종류 = "폐기" Then
                    ' Only discard checks usage: exist계정과목 is asked with m_cls계정과목.계정코드, and a
                    ' True answer stops the discard, while restore skips this check.
                    With New cls계정원장("")
                        If .exist계정과목(ScreenId, Me.m_cls계정과목.계정코드) Then
                            MsgBox("사용중인 계정과목은 폐기할 수 없습니다.", vbExclamation)
                            Exit Sub
                        End If
                    End With
                End If
            End With

            ' Any answer but Yes leaves with nothing written or logged.
            If MsgBox("정말로 " & strNext작업종류 & " 하시겠습니까?", vbYesNo + vbQuestion) <> vbYes Then Exit Sub

            Dim str수정코드 As String
            With Me.spread계정과목.ActiveSheet
                str수정코드 = Trim(.Cells(.ActiveRowIndex, 4).Text)
                Dim b_폐기여부 As Boolean

                ' The flag sent to update폐기여부 is True for discard and False for restore.
                b_폐기여부 = True
                If strNext작업종류 = "복원" Then
                    b_폐기여부 = False
                End If

                ' With logging on, the log text is built from m_cls계정과목's name and code, e.g.
                ' "계정과목 폐기 [name,code]", and the same text gets " 시작", " 성공" or " 실패" appended.
                If g_작업환경.b로그기록여부_폐기 = True Then
                    str작업내역 = "자료 " & strNext작업종류
                    Dim ar_str(6) As String
                    ar_str(0) = "계정과목 "
                    ar_str(1) = strNext작업종류
                    ar_str(2) = " ["
                    ar_str(3) = m_cls계정과목.계정명
                    ar_str(4) = ","
                    ar_str(5) = m_cls계정과목.계정코드
                    ar_str(6) = "]"
                    str로그 = String.Concat(ar_str)
                    cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그 & " 시작", str작업내역, "1", "", 0)
                End If

                ' The update uses the code read from column 4 of the active row; a False result
                ' skips the row removal and the success log and jumps to the failure log.
                b_result = m_cls계정과목.update폐기여부(str수정코드, b_폐기여부)
                If b_result = False Then GoTo ENDPROC

                With Me.spread계정과목.ActiveSheet
                    ' The row is removed in both directions, so after a restore it also leaves the
                    ' current list until the next search.
                    .RemoveRows(.ActiveRowIndex, 1)
                End With

                If g_작업환경.b로그기록여부_폐기 = True Then cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그 & " 성공", str작업내역, "1", "", 0)

            End With

        Catch ex As Exception
            ' An exception is shown through disErrMsg and then falls through to ENDPROC, so it is
            ' logged as a failure like a False update.
            b_result = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
ENDPROC:
        If (b_result = False) And g_작업환경.b로그기록여부_폐기 = True Then cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그 & " 실패", str작업내역, "1", "", 0)
    End Sub
    ''' <summary>
    ''' Reloads the grid through displaySpread and returns False when that returns False or throws.
    ''' </summary>
    Private Function process검색() As Boolean
        Dim b As Boolean = True
        Try
            ' Touching this time on each search resets the idle timer kept in g_작업환경.
            g_작업환경.화면보호기_시작시간 = Date.Now
            Me.Cursor = Cursors.WaitCursor

            If Me.displaySpread() = False Then
                b = False
                GoTo ENDPROC
            End If
        Catch ex As Exception
            b = False
            MsgBox(ex.ToString, vbCritical)
        End Try
ENDPROC:
        ' ENDPROC is reached on success, failure and exception alike, so the wait cursor is always
        ' restored here.
        Me.Cursor = Cursors.Default
        ' Focus moves to the grid only when it holds rows.
        If Me.spread계정과목.ActiveSheet.RowCount > 0 Then
            spread계정과목.Focus()
        End If
        Return b
    End Function
    ''' <summary>
    ''' Saves the grid as an .xls file, but only after the key check on g_작업환경 passes; with no key
    ''' or a bad one it throws a message that the Catch shows.
    ''' </summary>
    Private Sub process엑셀파일로저장()
        Dim b_result As Boolean = True
        Dim iret As Integer
        Dim str엑셀파일 As String
        Dim str작업내역 As String = Nothing
        Dim str로그 As String = Nothing
        Try

            With Me.MainToolbarsManager.Tools("엑셀파일로저장").SharedProps
                If .Enabled = False Then
                    Exit Sub
                End If
            End With

            ' The message depends on whether 인증키 is empty, telling apart a missing key from a
            ' wrong one.
            If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
                Dim strMsg As String
                If (g_작업환경.인증키 = "") Then
                    strMsg = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & _
                    "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    strMsg = "잘못된 인증키입니다." & vbCrLf & "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(strMsg)
            End If

            ' The path is 출력문서폴더 plus "\" plus ScreenId, "_", the current short date and ".xls",
            ' so every save on the same day targets the same file name.
            Dim ar_str(5) As String
            ar_str(0) = cls작업환경.출력문서폴더
            ar_str(1) = "\"
            ar_str(2) = ScreenId
            ar_str(3) = "_"
            ar_str(4) = DateTime.Now.ToShortDateString
            ar_str(5) = ".xls"

            str엑셀파일 = String.Concat(ar_str)
            If g_작업환경.b로그기록여부_출력 = True Then
                str작업내역 = "자료 엑셀저장"
                str로그 = "계정과목 엑셀저장 [" & str엑셀파일 & "]"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그 & " 시작", str작업내역, "1", "", 0)
            End If

            ' Every sheet's Protect is cleared before SaveExcel, and nothing here sets it back, so
            ' the sheets stay unprotected afterwards.
            With Me.spread계정과목
                For iret = 0 To (.Sheets.Count - 1)
                    .Sheets(iret).Protect = False
                Next
            End With

            ' SaveExcel's Boolean result is kept; False skips the success log and goes to the
            ' failure log at ENDPROC.
            b_result = Me.spread계정과목.SaveExcel(str엑셀파일, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)
            If b_result = False Then GoTo ENDPROC

            If g_작업환경.b로그기록여부_출력 = True Then
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그 & " 성공", str작업내역, "1", "", 0)
            End If
        Catch ex As Exception
            b_result = False
            disErrMsg(ScreenId, "엑셀파일로 저장중 오류가 발생하였습니다.", ex, 0)
        End Try
ENDPROC:
        If (b_result = False) And g_작업환경.b로그기록여부_출력 = True Then
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그 & " 실패", str작업내역, "1", "", 0)
        End If
    End Sub
#Region "프린트"
    ''' <summary>
    ''' The result is narrowed to Integer, so every printed position snaps to whole printer units
    ''' after the millimetre conversion.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        Return cls작업환경.mm2punit(mm)
    End Function
    Private Function unit2mm(ByVal unit As Double) As Integer
        Return cls작업환경.punit2mm(unit)
    End Function
    ''' <summary>
    ''' Runs once per print job before any page: it sets margins from g_작업환경, clears the 20
    ''' carry-over slots, builds the data font in millimetres and restarts at page 1, row 0.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        With Common.g_작업환경
            base_x = mm2unit(.일반보고서_여백_왼쪽)
            base_y = mm2unit(.일반보고서_여백_위쪽)
        End With

        Dim i As Integer
        For i = 0 To 19
            ' The slots hold text of a cell that wrapped past a page bottom; leftovers from an
            ' earlier job would be printed on page 1 without this reset.
            str행자료(i) = ""
        Next

        FSIZE_자료 = Common.g_작업환경.일반보고서_자료글꼴_크기
        font자료 = New Font(Common.g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)
        page_no = 1
        current_row = 0
    End Sub
    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
    End Sub
    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
    End Sub
    ''' <summary>
    ''' Draws one page of the grid: title, header line, column captions, as many rows as fit between
    ''' start_y and end_y, and a footer, then decides HasMorePages from the rows left and the page
    ''' range.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim x, y, x2, y2 As Single
        Dim d높이 As Double
        Dim i, j, irow As Integer, s As String, sz As SizeF, s자료 As String
        Dim i_range As Printing.PrintRange = e.PageSettings.PrinterSettings.PrintRange
        Dim i_from As Integer = e.PageSettings.PrinterSettings.FromPage
        Dim i_to As Integer = e.PageSettings.PrinterSettings.ToPage

        ' On a monochrome page demoBrush becomes light gray; on a colour page it keeps whatever it
        ' already held.
        If e.PageSettings.Color = False Then demoBrush = New SolidBrush(Color.LightGray)

' The page jumps back here to lay out a page before the chosen range on the same Graphics after
' clearing it.
NEXT_PAGE:
        e.Graphics.Clear(Color.White)
        ' Rows resume from current_row, which carries over from the previous PrintPage call.
        irow = current_row
        Try
            With Me.spread계정과목.ActiveSheet
                ' A page before the chosen range is laid out to use up its rows and then cleared
                ' below, so the range check counts pages as an all-pages print does.
                If ((i_range = Printing.PrintRange.AllPages) _
                    Or (i_range = Printing.PrintRange.SomePages And page_no <= i_to)) _
                    And (irow < .RowCount) Then

                    Dim d폭 As Double = 195 'mm
                    d높이 = 263
                    ' The title is centred on the middle of the 195 mm print width: x starts at
                    ' 97.5 mm past the left margin and moves left by half the measured title
                    ' width.
                    x = base_x + mm2unit(d폭 / 2)
                    y = base_y + mm2unit(1)

                    '1. 제목
                    With e.Graphics
                        x = x
                        y = y
                        sz = .MeasureString(ScreenId, Me.font제목)
                        x = x - sz.Width / 2
                        .DrawString(ScreenId, Me.font제목, Me.brush, x, y)
                    End With

                    x = base_x + mm2unit(1)
                    y = base_y + mm2unit(10)

                    '2. 조회일자
                    With e.Graphics
                        x = x
                        y = y

                        ' The header line shows print date, a note when discarded rows are
                        ' included, the search text if any and the row count shown in ed자료개수.
                        s = "출력일자: " & DateTime.Now.ToShortDateString
                        If chk폐기여부.Checked = True Then
                            s = s & ", 폐기된자료? Yes"
                        End If
                        If Trim(Me.ed검색어.Text) <> "" Then s = s & ", 검색어: " & Trim(Me.ed검색어.Text)
                        s = s & ", 자료개수: " & ed자료개수.Text & "개"

                        .DrawString(s, Me.font거래처, Me.brush, x, y)
                        y = y + mm2unit(3.3)
                    End With

                    y = y + mm2unit(0.5)
                    '3. 선
                    With e.Graphics
                        x = Me.base_x
                        x2 = x + Me.mm2unit(d폭)
                        y2 = y
                        .DrawLine(Me.pen, x, y, x2, y2)
                    End With

                    y = y + mm2unit(1)

                    ' When rb현잔액 is checked, captions 7-9 and grid columns 7-9 switch together to
                    ' columns 10-12.
                    Dim mycaption() As String = {"분류", "분류명", "내부코드", _
                                    "계정코드", "계정명", "차대", "수정", "차변기초", "대변기초", "기초잔액"}
                    If rb현잔액.Checked = True Then
                        mycaption(7) = "차변금액"
                        mycaption(8) = "대변금액"
                        mycaption(9) = "현잔액"
                    End If

                    Dim myalign() As String = {"C", "C", "C", _
                                "C", "C", "C", "L", "D", "D", "D"}
                    ' Grid column numbers kept as strings; entry 6 reads column 13, the same flag
                    ' the discard action tests.
                    Dim mycol() As String = {"0", "1", "3", _
                                "4", "5", "6", "13", "7", "8", "9"}
                    If rb현잔액.Checked = True Then
                        mycol(7) = "10"
                        mycol(8) = "11"
                        mycol(9) = "12"
                    End If

                    Dim mywidth() As Double = {10, 20, 14, 30, 40, 8, 8, 21, 21, 21}
                    ' mypos holds each column's right edge in mm and mysep its left edge; e.g.
                    ' column 4 spans 75 to 115 mm, and mysep only runs to index 7, which covers
                    ' the "C" and "L" columns 0 to 6.
                    Dim mypos() As Double = {11, 31, 45, 75, 115, 123, 131, 152, 173, 194}
                    Dim mysep() As Double = {1, 11, 31, 45, 75, 115, 123, 131}

                    Dim cc As Integer
                    For cc = 0 To UBound(mypos)
                        s = mycaption(cc)
                        ' Centre-aligned captions start at the column's left edge; others are
                        ' right-aligned by subtracting their measured width from mypos.
                        If myalign(cc) = "C" Then
                            x = base_x + mm2unit(mysep(cc))
                        Else
                            sz = e.Graphics.MeasureString(s, Me.font자료타이틀)
                            x = (base_x + mm2unit(mypos(cc))) - sz.Width
                        End If

                        e.Graphics.DrawString(s, Me.font자료타이틀, Me.brush, x, y)
                    Next

                    y = y + mm2unit(3.3)
                    y = y + mm2unit(1)

                    y2 = y
                    x = Me.base_x
                    e.Graphics.DrawLine(Me.pen, x, y, x2, y2)

                    y = y + mm2unit(0.5)
                    Me.start_y = y
                    Me.end_y = base_y + mm2unit(d높이)
                    ' One data line is the data font size plus 0.5 mm, e.g. a 3 mm font gives 3.5
                    ' mm steps.
                    Me.data_step = mm2unit(FSIZE_자료 + 0.5)
                    ' Assigning the quotient to an Integer rounds to the nearest whole line, e.g.
                    ' a gap of 68.6 steps gives 69 lines, and end_y is then moved to exactly 69
                    ' steps below start_y.
                    Dim nbr_line As Integer = (Me.end_y - Me.start_y) / Me.data_step
                    Me.end_y = Me.start_y + (nbr_line * Me.data_step)

                    x = base_x
                    y = Me.end_y
                    x2 = base_x + mm2unit(d폭)
                    y2 = y
                    e.Graphics.DrawLine(Me.pen, x, y, x2, y2)
                    y = y + mm2unit(0.5)

                    With e.Graphics
                        x = (base_x + mm2unit(1))
                        s = g_작업환경.회사정보.상호

                        ' With an invalid key, or when the first three characters of 사업자번호 equal
                        ' getZero3, the string from GetDecodedManSangTable is drawn twice at raw
                        ' offsets of base_y without mm2unit and also replaces the company name
                        ' drawn next.
                        If g_작업환경.환경설정.valid인증키(g_작업환경) = False _
                        Or Mid(Common.g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3 Then
                            s = cls환경설정.GetDecodedManSangTable
                            .DrawString(s, Me.fontDemo, Me.demoBrush, Me.base_x, Me.base_y + 292.25)
                            .DrawString(s, Me.fontDemo, Me.demoBrush, Me.base_x, Me.base_y + 876.75)
                        End If

                        .DrawString(s, Me.font상호, Me.brush, x, y)
                    End With

                    With e.Graphics
                        x = base_x + mm2unit(d폭)
                        s = Application.ProductName & "(" & Application.ProductVersion & ")"
                        Dim ar_Str(4) As String
                        ar_Str(0) = s
                        ar_Str(1) = "  "
                        ' Format "u" gives a sortable date-time ending in "Z"; removing the Z
                        ' leaves the plain timestamp next to the product name, version and page
                        ' number.
                        ar_Str(2) = DateTime.Now.ToString("u").Replace("Z", "")
                        ar_Str(3) = "  Page: "
                        ar_Str(4) = Format(page_no, "#,##0")
                        s = String.Concat(ar_Str)
                        sz = .MeasureString(s, Me.font페이지)
                        x = x - sz.Width
                        .DrawString(s, Me.font페이지, Me.brush, x, y)
                    End With

                    Dim tot_write_rows As Integer
                    Dim r As Integer
                    x = base_x + mm2unit(1)
                    y = Me.start_y

                    tot_write_rows = 0
                    nbr_line = (Me.end_y - Me.start_y) / Me.data_step

                    y2 = y
                    ' y_pos tracks the lowest line any column reaches on this row, so the next row
                    ' starts below the tallest wrapped cell.
                    Dim y_pos As Integer
                    For r = 0 To nbr_line - 1
                        If (irow >= .RowCount) Then Exit For
                        y = y2
                        y_pos = y
                        Dim b_cont As Boolean = False
                        Dim 잔여 As Boolean = False
                        For i = 0 To UBound(mypos)
                            ' If any column still holds carry-over text, the row is a
                            ' continuation: only carried columns print and every other column
                            ' stays blank so values are not printed twice.
                            If (str행자료(i) <> "") Then
                                잔여 = True
                                Exit For
                            End If
                        Next

                        For i = 0 To UBound(mypos)
                            y = y2
                            If (myalign(i) = "C") Or (myalign(i) = "L") Then
                                x = base_x + mm2unit(mysep(i))
                                x2 = base_x + mm2unit(mysep(i + 1))
                                If (str행자료(i) <> "") Then
                                    s자료 = str행자료(i)
                                Else
                                    s자료 = ""

                                    If 잔여 = False Then
                                        s자료 = Trim(checknull(.Cells(irow, mycol(i)).Text, "S"))
                                        ' Column 1 prints only part 0 of the value as returned by
                                        ' getSplitValue.
                                        If mycol(i) = 1 Then
                                            s자료 = getSplitValue(s자료, 0)
                                        End If
                                        ' The "L" column prints "O" when the cell reads "true" or
                                        ' "1" in any case, and nothing otherwise; empty text
                                        ' becomes "false" and so prints blank.
                                        If (myalign(i) = "L") Then
                                            If (s자료 = "") Then
                                                s자료 = "false"
                                            End If

                                            If (s자료.ToLower = "true") Or (s자료.ToLower = "1") Then
                                                s자료 = "O"
                                            Else
                                                s자료 = ""
                                            End If
                                        End If
                                    End If

                                End If

                                ' Word-wrap loop: text wider than the column is cut before the
                                ' first character that makes it overflow, the front is drawn and
                                ' the rest moves down one data step.
                                While (True)

                                    sz = e.Graphics.MeasureString(s자료, Me.font자료)
                                    Dim s잔여 As String = ""
                                    If sz.Width > (x2 - x) Then
                                        ' The prefix grows one character at a time until its
                                        ' measured width passes x2 - x; at that j, characters 1 to
                                        ' j-1 are drawn and the remainder starts at j.
                                        For j = 1 To s자료.Length
                                            s잔여 = s잔여 & Mid(s자료, j, 1)
                                            Dim sz2 As SizeF
                                            sz2 = e.Graphics.MeasureString(s잔여, Me.font자료)
                                            If (sz2.Width > (x2 - x)) Then
                                                s잔여 = Mid(s자료, j)
                                                s자료 = Mid(s자료, 1, j - 1)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    e.Graphics.DrawString(s자료, Me.font자료, Me.brush, x, y)

                                    If s잔여 = "" Then
                                        str행자료(i) = ""
                                        GoTo CONTINUED1
                                    End If

                                    y = y + Me.data_step
                                    ' When the next wrapped line would reach end_y, the remainder
                                    ' is stored in str행자료 and b_cont marks the row unfinished so
                                    ' it resumes on the next page.
                                    If y >= end_y Then
                                        str행자료(i) = s잔여
                                        b_cont = True
                                        GoTo CONTINUED1
                                    End If

                                    s자료 = s잔여
                                End While
                            Else
                                ' Numeric columns print only on a row's first pass; a continuation
                                ' row leaves them blank because they were already drawn.
                                If (잔여 = False) Then
                                    str행자료(i) = ""
                                    If myalign(i) = "N" Then
                                        s자료 = Format(CInt(checknull(.Cells(irow, mycol(i)).Text, "N")), "#,##0")
                                    Else
                                        s자료 = g_작업환경.format_internal(CDbl(checknull(.Cells(irow, mycol(i)).Text, "D")))
                                    End If

                                    sz = e.Graphics.MeasureString(s자료, Me.font자료)
                                    x = Me.base_x + mm2unit(mypos(i)) - sz.Width
                                    x2 = Me.base_x + mm2unit(mypos(i))
                                    e.Graphics.DrawString(s자료, Me.font자료, Me.brush, x, y)
                                End If
                            End If
CONTINUED1:
                            If y > y_pos Then y_pos = y
                        Next

                        ' An unfinished row is not counted and irow is not advanced, so the next
                        ' page restarts on it and picks up the carried text.
                        If b_cont = True Then Exit For

                        tot_write_rows = tot_write_rows + 1
                        irow = irow + 1
                        y2 = y_pos

                        y2 = y2 + Me.data_step
                        ' After every fifth row on a page one extra data step is added as a visual
                        ' gap.
                        If ((r + 1) Mod 5) = 0 Then y2 = y2 + Me.data_step
                        ' Stops once the next row would start at or below end_y.
                        If y2 >= end_y Then Exit For

                    Next
                    current_row = irow
                End If

                ' No more pages once all rows are printed, or when a page range is chosen and this
                ' page number has reached ToPage.
                If (irow >= .RowCount) Then
                    e.HasMorePages = False
                ElseIf (i_range = Printing.PrintRange.SomePages And page_no >= i_to) Then
                    e.HasMorePages = False
                Else
                    e.HasMorePages = True
                End If

                page_no = page_no + 1
                ' A page before i_from is not sent: the next page is drawn on the same sheet.
                If i_range = Printing.PrintRange.SomePages And page_no <= i_from Then
                    e.Graphics.Clear(Color.White)
                    If e.HasMorePages Then GoTo NEXT_PAGE
                End If
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
        End Try

    End Sub
#End Region

End Class
