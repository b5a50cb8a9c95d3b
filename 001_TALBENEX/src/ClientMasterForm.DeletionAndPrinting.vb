' Handles the client master screen's discard/restore, permanent delete, list refresh, Excel export
' and import, and the print-document events that lay the client list out on paper. Delete, and
' discard when not restoring, read the client code from the spread's active row and load the
' record into m_거래처. They check for a remaining credit balance, ask the user to confirm, then run
' the database change inside a DatabaseManager transaction and remove the row from the grid.
' Printing relies on form-level state (margins, page_no, current_row, per-column carry-over
' buffers). pd1_BeginPrint resets that state and each pd1_PrintPage call advances it.
Imports FarPoint.Win.Spread

Partial Public Class ClientMasterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The same routine either discards or restores the active client, depending on schk폐기여부. When
    ''' that box is checked the grid lists discarded clients, so the action becomes a restore and
    ''' the linkage, balance and confirmation checks are skipped.
    ''' </summary>
    Private Sub process폐기()
        ' Set only after beginTrans. Every exit path that leaves it True rolls the transaction
        ' back, either in the Catch or after End Try.
        Dim bTrans As Boolean = False
        Dim str로그제목1 As String, str로그1 As String
        Dim r As Integer
        Dim str거래처코드 As String
        Dim strTitle As String = "폐기"
        ' 0. 타이틀
        If schk폐기여부.Checked Then
            strTitle = "복원"
        End If
        Try
            ' 1. 권한 체크
            If ToolbarsManager.Tools("폐기").SharedProps.Enabled = False Then
                Exit Try
            End If

            ' 2. 폐기할 거래처 확인
            Dim sht As SheetView = Me.spread거래처마스터.ActiveSheet
            If sht.RowCount <= 0 Then
                MsgBox("거래처를 선택하지 않았습니다.", MsgBoxStyle.Information)
                Exit Try
            End If
            r = sht.ActiveRowIndex
            ' Column 1 of the grid holds the client code; an empty code is rejected before any
            ' database work.
            str거래처코드 = Trim(sht.Cells(r, 1).Text)
            If str거래처코드 = "" Then
                MsgBox("잘못된 거래처정보 입니다.[거래처코드]", MsgBoxStyle.Information)
                Exit Try
            End If

            ' 해당거래처 존재하는지 확인
            If m_거래처.get레코드(str거래처코드) = False Then
                Exit Try
            End If

            ' 거래처명[거래처코드][사업자번호][상호]
            Dim str거래처 As String
            ' Builds a label such as [code][name][business no][trade name], omitting any optional
            ' part that is empty; the name is always included even when blank.
            str거래처 = ""
            If m_거래처.거래처코드 <> "" Then
                str거래처 = str거래처 & "[" & m_거래처.거래처코드 & "]"
            End If
            str거래처 = str거래처 & "[" & m_거래처.거래처명 & "]"
            If m_거래처.사업자번호 <> "" Then
                str거래처 = str거래처 & "[" & m_거래처.사업자번호 & "]"
            End If
            If m_거래처.상호 <> "" Then
                str거래처 = str거래처 & "[" & m_거래처.상호 & "]"
            End If
            sht = Nothing

            ' 거래처 폐기할 수 있는지 확인
            If schk폐기여부.Checked = False Then
                ' 다른 DB의 거래처정보와 연결하여 사용하는 경우 폐기불가
                With g_작업환경.m_cls거래처마스터_필드정보
                    ' And binds tighter than Or here, so this blocks the discard when the
                    ' configured DB name differs from the working DB (case-insensitive), or when
                    ' the table name matches neither the Korean base table name exactly nor the
                    ' English one case-insensitively.
                    If cls공통.checknull(.DB명, "S").ToLower <> cls공통.checknull(g_작업환경.DB명, "S").ToLower Or _
                       .테이블명 <> cls거래처마스터.TBLNAME_거래처마스터_기본 And cls공통.checknull(.테이블명, "S").ToLower <> cls공통.checknull(cls거래처마스터.TBLNAME_거래처마스터_기본_ENG, "S").ToLower Then
                        MsgBox("거래처정보를 다른DB의 거래처정보와 연결하여 사용할 경우에는 폐기 기능이 제공되지 않습니다.", MsgBoxStyle.Exclamation)
                        Exit Try
                    End If
                End With
            End If
            If schk폐기여부.Checked = False Then
                ' 외상잔액 체크
                Dim sngBalance As Double = 0
                ' The balance is returned through the ByRef argument; any non-zero value, positive
                ' or negative, blocks the discard.
                cls거래처원장.get거래처외상잔액(m_거래처.거래처코드, sngBalance)
                If sngBalance <> 0 Then
                    MsgBox("폐기할 거래처의 외상잔액[" & cls작업환경.format_internal(sngBalance) & "원]이 남아 있습니다." + vbCrLf + vbCrLf + _
                               "그러므로 거래처를 폐기할 수 없습니다.", MsgBoxStyle.Exclamation)
                    Exit Try
                End If

                ' 3. 거래처 폐기 확인
                If MsgBox("폐기할 거래처는 " & str거래처 & "입니다." + vbCrLf + vbCrLf + _
                               "거래처를 폐기하면 거래처정보관리 또는 거래처선택 화면에 표시되지 않습니다." & vbCrLf & _
                               "(단, 거래처정보 관리에서 폐기된 거래처를 조회할 수 있습니다.)" & vbCrLf & vbCrLf & _
                               "선택한 거래처를 폐기하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then
                    Exit Try
                End If
            End If

            ' 로그 제목, 내용 셋팅
            If g_작업환경.b로그기록여부_폐기 Then
                ' The log strings are assigned only when discard logging is enabled, and the Catch
                ' block writes them only under the same flag.
                str로그제목1 = "자료 " & strTitle
                str로그1 = "거래처 " & strTitle & "[" & m_거래처.거래처명 & "," & m_거래처.거래처코드 & "]"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그1 & " 시작", str로그제목1, "1", "", 0)
            End If
            ' DB 트랜잭션 시작
            DatabaseManager.beginTrans()
            bTrans = True

            ' 삭제
            If m_거래처.update거래처마스터폐기(str거래처코드, Not schk폐기여부.Checked) = False Then
                Exit Try
            End If
            ' commit
            If bTrans = True Then DatabaseManager.commitTrans()
            ' Cleared right after commit so that a later failure, for example while removing the
            ' grid row, cannot trigger a rollback of work that is already committed.
            bTrans = False
            ' Either way the client no longer matches the current view (active or discarded), so
            ' its row is removed rather than refreshed.
            Me.deleteRowSpread거래처마스터()
            ' 로그 기록
            If g_작업환경.b로그기록여부_폐기 Then
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그1 & " 성공", str로그제목1, "1", "", 0)
            End If
        Catch ex As Exception
            If bTrans = True Then DatabaseManager.rollbackTrans()
            bTrans = False
            ' 로그 기록
            If g_작업환경.b로그기록여부_폐기 Then
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그1 & " 실패" & vbCrLf & ex.ToString, str로그제목1, "1", "", 0)
            End If
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Reached with bTrans still True only when the update returned False and Exit Try skipped
        ' the commit.
        If bTrans = True Then DatabaseManager.rollbackTrans()
    End Sub

    ''' <summary>
    ''' Permanently deletes the active client. It is refused when the client table is linked from
    ''' another database or table, using the same test as the discard routine, or when the current
    ''' user is not the administrator ID.
    ''' </summary>
    Private Sub process영구삭제()
        If ToolbarsManager.Tools("폐기").SharedProps.Enabled = False Then
            Exit Sub
        End If
        With g_작업환경.m_cls거래처마스터_필드정보
            If cls공통.checknull(.DB명, "S").ToLower <> cls공통.checknull(g_작업환경.DB명, "S").ToLower Or _
               .테이블명 <> cls거래처마스터.TBLNAME_거래처마스터_기본 And cls공통.checknull(.테이블명, "S").ToLower <> cls공통.checknull(cls거래처마스터.TBLNAME_거래처마스터_기본_ENG, "S").ToLower Then
                MsgBox("거래처정보를 다른 시스템과 연동하여 사용할 경우에는 영구삭제 기능이 제공되지 않습니다.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End With
        If g_작업환경.작업자아이디 <> 관리자ID() Then
            MsgBox("거래처정보를 삭제하려면 관리자 ID로 로그인하여 주십시오.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim bResult = False
        Dim bTrans As Boolean = False
        Dim bBefDel As Boolean = False
        Dim str로그제목1 As String, str로그1 As String
        Dim str거래처코드 As String = ""
        Dim strTitle As String = "삭제"
        Try
            ' 1. 선택된 거래처 확인
            Dim sht As SheetView = Me.spread거래처마스터.ActiveSheet
            If sht.RowCount <= 0 Then
                MsgBox(strTitle & "할 거래처를 선택하지 않았습니다.", MsgBoxStyle.Information)
                Exit Try
            End If
            ' This String variable holds the active row index, not a code; it is used below both
            ' as the cell row and as the RemoveRows index.
            str거래처코드 = sht.ActiveRowIndex
            ' The code read from column 1 is stored in m_거래처 first, because the parameterless
            ' get레코드 loads the record by that property.
            m_거래처.거래처코드 = cls공통.checknull(sht.Cells(str거래처코드, 1).Text, "S")
            ' 해당거래처 존재하는지 확인
            If m_거래처.get레코드() = False Then
                Exit Try
            End If


            ' 2. 거래처 외상잔액 체크
            Dim sngBalance As Double = 0
            ' As with discard, any non-zero balance returned through the ByRef argument stops the
            ' deletion.
            cls거래처원장.get거래처외상잔액(m_거래처.거래처코드, sngBalance)
            If sngBalance <> 0 Then
                MsgBox("삭제할 거래처의 외상잔액[" & cls작업환경.format_internal(sngBalance) & "원]이 남아 있습니다." + vbCrLf + vbCrLf + _
                           "그러므로 거래처를 삭제할 수 없습니다.", MsgBoxStyle.Exclamation)
                Exit Try
            End If

            ' 3. 거래처정보 영구삭제 확인
            strTitle = ""
            ' 거래처명[거래처코드][사업자번호][상호]
            strTitle = ""
            If m_거래처.거래처코드 <> "" Then
                strTitle = strTitle & "[" & m_거래처.거래처코드 & "]"
            End If
            strTitle = strTitle & "[" & m_거래처.거래처명 & "]"
            If m_거래처.사업자번호 <> "" Then
                strTitle = strTitle & "[" & m_거래처.사업자번호 & "]"
            End If
            If m_거래처.상호 <> "" Then
                strTitle = strTitle & "[" & m_거래처.상호 & "]"
            End If
            ' Two separate Yes/No prompts must both be answered Yes before anything is written,
            ' because the deletion cannot be undone.
            If MsgBox("삭제할 거래처는 " & strTitle & "입니다." & vbCrLf & _
                      "거래처를 삭제하면 복원할 수 없습니다." & vbCrLf & vbCrLf & "선택한 거래처를 삭제하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then
                Exit Try
            End If
            If MsgBox("최종 확인!" & vbCrLf & "거래처 " & strTitle & "을(를) 삭제합니다." & vbCrLf & _
                                       "삭제된 거래처는 복원할 수 없습니다." & vbCrLf & vbCrLf & _
                                       "정말로 삭제하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then
                Exit Try
            End If

            ' 로그 제목, 내용 셋팅
            If g_작업환경.b로그기록여부_폐기 Then
                str로그제목1 = "자료 삭제"
                str로그1 = "거래처 영구삭제"
                str로그1 = str로그1 & "[" & m_거래처.거래처명 & "," & m_거래처.거래처코드 & "]"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그1 & " 시작", str로그제목1, "1", "", 0)
            End If
            ' DB 트랜잭션 시작
            DatabaseManager.beginTrans()
            ' bBefDel plays the same role as bTrans in the discard routine: True from beginTrans
            ' until commit, so each failure or early exit in between is rolled back.
            bBefDel = True

            ' 3. DB 삭제
            bResult = m_거래처.delete레코드(ScreenId, "")
            If bResult = False Then Exit Try
            ' commit
            DatabaseManager.commitTrans()
            bBefDel = False
            ' Removes only the grid row at the saved index; the rest of the list is not reloaded.
            sht.RemoveRows(str거래처코드, 1)
            ' 로그 기록
            If g_작업환경.b로그기록여부_폐기 Then
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그1 & " 성공", str로그제목1, "1", "", 0)
            End If
            sht = Nothing
            bResult = True
        Catch ex As Exception
            bResult = False
            If bBefDel = True Then DatabaseManager.rollbackTrans()
            bBefDel = False
            ' 로그 기록
            If g_작업환경.b로그기록여부_폐기 Then
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그1 & " 실패", str로그제목1, "1", "", 0)
            End If
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Catches the path where delete레코드 returned False and Exit Try left the transaction open.
        If bBefDel = True Then DatabaseManager.rollbackTrans()
    End Sub

    ' 찾기
    Private Sub process찾기()

    End Sub
    ' 검색
    Private Sub process검색()
        ' Refreshes the grid for the current discarded/active filter and relabels the discard
        ' button to match, since the same F4 tool is used for both discard and restore.
        Try
            ' Resets the screen-saver start time to now, so the refresh counts as user activity.
            g_작업환경.화면보호기_시작시간 = Now
            Me.Cursor = Cursors.WaitCursor
            ' Kept False while the grid reloads and set back to True after End Try, so it is
            ' restored even when loading throws.
            m_bDoEvents = False
            ' 폐기/복원버튼 툴팁 셋팅
            If Me.schk폐기여부.Checked = True Then  ' 폐기된 거래처 조회
                Me.ToolbarsManager.Tools("폐기").SharedProps.Caption = "복원(F4)"
                Me.ToolbarsManager.Tools("폐기").SharedProps.ToolTipText = "폐기된 거래처를 복원합니다."
            Else                                    ' 폐기되지 않은 거래처 조회
                Me.ToolbarsManager.Tools("폐기").SharedProps.Caption = "폐기(F4)"
                Me.ToolbarsManager.Tools("폐기").SharedProps.ToolTipText = "선택한 거래처를 폐기합니다. 폐기된 거래처는 복원이 가능합니다." + vbCrLf + "단, 만상의 기본 거래처정보 테이블을 사용하는 경우에만 가능합니다."
            End If
            Me.displaySpread거래처마스터()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Runs after End Try, so the wait cursor is cleared on both success and error.
        Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' Exports the grid to an .xls file in the output-document folder, named from the screen ID and
    ''' the current short date.
    ''' </summary>
    Private Sub process엑셀파일로저장()
        Dim str파일경로 As String
        Dim str로그제목1 As String : Dim str로그1 As String
        Dim iRow As Integer

        Try
            If Me.ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then
                Exit Try
            End If
            ' An invalid licence key is turned into an exception. The Catch shows its message and
            ' the failure is logged through L_ERR, with different wording depending on whether a
            ' key was entered at all.
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                Dim strMessage As String
                If g_작업환경.인증키 = "" Then
                    strMessage = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbCrLf _
                               + "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    strMessage = "잘못된 인증키입니다." + vbCrLf + _
                                 "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(strMessage)
            End If

            ' ToShortDateString follows the current culture, so the file name's date part varies
            ' with regional settings. A second export on the same day reuses the same path.
            str파일경로 = cls작업환경.출력문서폴더 & "\" & ScreenId & "_" & Now.ToShortDateString & ".xls"

            If g_작업환경.b로그기록여부_출력 Then
                str로그1 = "자료 엑셀저장"
                str로그제목1 = "거래처 엑셀저장 [" & str파일경로 & "]"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그제목1 & " 시작", str로그1, "1", "", 0)
            End If

            With Me.spread거래처마스터
                ' 엑셀저장 전 시트보호해지
                For iRow = 0 To .Sheets.Count - 1
                    .Sheets(iRow).Protect = False
                Next
            End With
            ' 엑셀 파일로 저장
            Me.spread거래처마스터.SaveExcel(str파일경로, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)

            If g_작업환경.b로그기록여부_출력 Then
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그제목1 & " 성공", str로그1, "1", "", 0)
            End If
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            ' The failure log is written outside the Catch; the success path leaves through Exit
            ' Sub before reaching the label.
            GoTo L_ERR
        End Try
        Exit Sub
L_ERR:
        If g_작업환경.b로그기록여부_출력 Then
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그제목1 & " 실패", str로그1, "1", "", 0)
        End If
    End Sub

    Public Sub process엑셀가져오기()
        Try
            ' The import form receives the caller's screen ID, runs modally, and is disposed as
            ' soon as it closes.
            Dim frm As New ExcelImportForm
            frm.m_strCallerID = cls공통.getScrId(ScreenId)
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Converts millimetres to print units through cls작업환경. The Integer return type makes every
    ''' computed position a whole number of units.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        Return cls작업환경.mm2punit(mm)
    End Function
    Private Function unit2mm(ByVal unit As Double) As Integer
        Return cls작업환경.punit2mm(unit)
    End Function


    ''' <summary>
    ''' Runs once per print job before the first page. It resets the layout state that pd1_PrintPage
    ''' carries from page to page: margins, page number, next grid row, data font, and the
    ''' carry-over text for up to 10 columns.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        With g_작업환경
            '인쇄시작
            base_x = mm2unit(.일반보고서_여백_왼쪽)
            base_y = mm2unit(.일반보고서_여백_위쪽)
        End With
        page_no = 1
        current_row = 0
        font자료 = New System.Drawing.Font(g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)

        Dim i As Integer
        ' Ten buffer slots are cleared; the widest layout below uses eight columns.
        For i = 0 To 9
            str행자료(i) = ""
            b행자료존재(i) = False
        Next

    End Sub
    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        ' 인쇄완료
    End Sub
    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
        '페이지 환경 설정
    End Sub

    ''' <summary>
    ''' Draws one page of the active sheet, either client details or business details depending on
    ''' 인쇄종류. It continues from current_row and carries over text that did not fit on the previous
    ''' page. For a page range it may draw and discard pages before fromPage within one call.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim unit_x, unit_y As Single
        Dim draw_x, draw_y, draw2_x, draw2_y As Single
        Dim str As String
        Dim i As Integer
        Dim wDouble As Double
        Dim hDouble As Double
        Dim hMax As Integer, h As Integer
        Dim f_param() As Double
        Dim f_param제목() As Double
        Dim printRange As Integer
        Dim fromPage As Integer, toPage As Integer
        Dim iTotalRecords As Integer
        Dim iCurrentRecord As Integer
        printRange = e.PageSettings.PrinterSettings.PrintRange
        fromPage = e.PageSettings.PrinterSettings.FromPage
        toPage = e.PageSettings.PrinterSettings.ToPage

        ' On a monochrome page the demo brush is replaced with light gray, unless it already is
        ' light gray.
        If Not e.PageSettings.Color Then
            Dim oldDemoBrush As SolidBrush = demoBrush
            If oldDemoBrush Is Nothing OrElse oldDemoBrush.Color <> Color.LightGray Then
                demoBrush = New SolidBrush(Color.LightGray)
            End If
        End If

        Dim dx, dx1, dy As Single
L_NEXTPAGE:
        ' Each pass, including the jumps back for skipped leading pages, starts from a blank
        ' surface.
        e.Graphics.Clear(Color.White)

        iCurrentRecord = current_row

        ' 구역자료
        With spread거래처마스터.ActiveSheet
            ' Prints only for all pages, or for a page up to the end of the requested range, and only
            ' while rows remain. Pages before fromPage are laid out to use up their rows, then cleared.
            If (printRange = Drawing.Printing.PrintRange.AllPages Or _
               printRange = Drawing.Printing.PrintRange.SomePages And page_no <= toPage) And _
               iCurrentRecord < .RowCount Then
                ' The printable area is 195 mm wide and 263 mm high, measured from the left and
                ' top margins. The title is centred at half the width, 97.5 mm.
                wDouble = 195
                hDouble = 263
                unit_x = base_x + mm2unit(wDouble / 2)
                unit_y = base_y + mm2unit(1)

                draw_x = unit_x
                draw_y = unit_y
                If Me.인쇄종류 = enum인쇄종류.거래처정보 Then
                    str = cls공통.getScrId(ScreenId) & "-거래처정보"
                Else
                    str = cls공통.getScrId(ScreenId) & "-사업자정보"
                End If
                Dim textSize As SizeF
                ' 제목 중앙정렬
                textSize = e.Graphics.MeasureString(str, Me.font제목)
                draw_x = unit_x - textSize.Width / 2
                e.Graphics.DrawString(str, Me.font제목, Me.brush, draw_x, draw_y)

                unit_x = base_x + mm2unit(1)
                unit_y = base_y + mm2unit(10)
                draw_x = unit_x : draw_y = unit_y
                draw_y += mm2unit(3.3)
                draw_x = base_x : dx = draw_x + mm2unit(wDouble) : dy = draw_y
                ' 라인
                e.Graphics.DrawLine(Me._linePen, draw_x, draw_y, dx, dy)

                '2009.05.05 행간 조정
                Dim arrString() As String
                Dim arrX() As Integer
                Dim arrDouble() As Double

                ' arrX gives the grid column read for each printed column. f_param has one entry
                ' per printed column and serves only as the count via UBound. f_param제목 holds one
                ' more entry, so each column h spans f_param제목(h) to f_param제목(h+1) in mm.
                Select Case Me.인쇄종류
                    Case enum인쇄종류.거래처정보
                        ReDim arrString(4)
                        '' 거래처정보
                        arrString(0) = "아이디" : arrString(1) = "거래처코드" : arrString(2) = "거래처명" : arrString(3) = "전화/긴급전화" : arrString(4) = "주소"
                        arrX = {0, 1, 2, 9, 17}
                        arrDouble = {9, 35, 59, 97, 128}
                        ' 위치값
                        ReDim f_param(arrDouble.Length - 1)
                        Array.Copy(arrDouble, f_param, arrDouble.Length)
                        ' 제목 위치값
                        arrDouble = {1, 21, 48, 79, 123, 194}
                        ReDim f_param제목(arrDouble.Length - 1)
                        Array.Copy(arrDouble, f_param제목, arrDouble.Length)
                    Case enum인쇄종류.사업자정보
                        ReDim arrString(7)
                        '' 사업자정보
                        arrString(0) = "사업자번호" : arrString(1) = "상호" : arrString(2) = "대표자" : arrString(3) = "전화" : arrString(4) = "우편번호" : arrString(5) = "사업장주소" : arrString(6) = "업태" : arrString(7) = "종목"
                        arrX = {3, 4, 5, 9, 18, 19, 20, 21}
                        arrDouble = {14, 27, 57, 71, 99, 116, 164, 180}
                        ' 위치값
                        ReDim f_param(arrDouble.Length - 1)
                        Array.Copy(arrDouble, f_param, arrDouble.Length)
                        ' 제목 위치값
                        arrDouble = {1, 21, 49, 65, 88, 102, 159, 175, 194}
                        ReDim f_param제목(arrDouble.Length - 1)
                        Array.Copy(arrDouble, f_param제목, arrDouble.Length)
                End Select


                draw_y += mm2unit(0.5)

                ' After the Select, arrDouble holds the heading positions. For client details, for
                ' example, "거래처코드" is drawn at 21 mm and "주소" at 123 mm.
                For i = 0 To UBound(f_param)
                    str = arrString(i)
                    draw_x = base_x + mm2unit(arrDouble(i))
                    e.Graphics.DrawString(str, font자료타이틀, Me.brush, draw_x, draw_y)
                Next

                '2009.07.20 제목이동
                draw_y += mm2unit(3.8)
                draw_x = base_x : dx = draw_x + mm2unit(wDouble) : dy = draw_y
                e.Graphics.DrawLine(Me._linePen, draw_x, draw_y, dx, dy)

                '2009.07.20 제목이동
                draw_y += mm2unit(0.5)

                start_y = CInt(draw_y)
                ' The data area runs from below the heading line to 263 mm. end_y is then pulled
                ' up to a whole number of row steps. For example, a 1000-unit gap with a 35-unit
                ' step gives hMax 28 and end_y = start_y + 980.
                end_y = base_y + mm2unit(hDouble)
                data_step = mm2unit(FSIZE_자료 + 0.5) '2009.05.05
                hMax = (end_y - start_y) \ data_step
                end_y = start_y + hMax * data_step
                '' 라인
                draw_x = base_x : draw_y = end_y
                dx = base_x + mm2unit(wDouble) : dy = draw_y
                e.Graphics.DrawLine(Me._linePen, draw_x, draw_y, dx, dy)

                ' 머리글
                draw_y += mm2unit(0.5)
                draw_x = base_x + mm2unit(1)
                str = g_작업환경.회사정보.상호
                ' When the licence key is invalid or the business number starts with the getZero3
                ' value, the replacement text from GetDecodedManSangTable is drawn twice in the
                ' demo brush. It is then also printed in place of the trade name in the footer.
                If g_작업환경.환경설정.valid인증키(g_작업환경) = False OrElse Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3 Then
                    str = cls환경설정.GetDecodedManSangTable()
                    e.Graphics.DrawString(str, Me.fontDemo, Me.demoBrush, base_x, base_y + mm2unit(74.25) + mm2unit(9) * 23)
                    e.Graphics.DrawString(str, Me.fontDemo, Me.demoBrush, base_x, base_y + mm2unit(236.25) + mm2unit(9) * 64)
                End If
                e.Graphics.DrawString(str, Me.font상호, Me.brush, draw_x, draw_y)
                ' Page
                draw_x = base_x + mm2unit(wDouble)
                ' The footer's right edge is at the 195 mm line. Its text holds the application
                ' name and version, the current time in "u" format without the Z, and the page
                ' number.
                str = Application.ProductName & "(" & Application.ProductVersion & ")" & "  " & Now.ToString("u").Replace("Z", "") + "  Page: " & Format(page_no, "#,##0")
                textSize = e.Graphics.MeasureString(str, Me.font페이지)
                draw_x -= textSize.Width
                e.Graphics.DrawString(str, Me.font페이지, Me.brush, draw_x, draw_y)

                dx = base_x + mm2unit(1) : dy = start_y
                i = 0
                ' i counts printed rows only; rows skipped below do not use up a slot.
                hMax = (end_y - start_y) \ data_step
                draw_y = dy
                While i < hMax
                    If iCurrentRecord >= .RowCount Then
                        '2009.06.09
                        Exit While
                    End If
                    Dim bPrintSkip As Boolean = False
                    '2011.01.06
                    If 인쇄종류 = enum인쇄종류.사업자정보 Then
                        ' In business mode, a row whose column 3 is blank is passed over and not
                        ' counted in i.
                        If Trim(cls공통.checknull(.Cells(iCurrentRecord, 3).Text, "S")) = "" Then
                            '불법주민번호 존재이 경우는 인쇄하지 않음.
                            iCurrentRecord += 1
                            bPrintSkip = True
                        End If
                    End If
                    If bPrintSkip = False Then

                        Dim yValue As Integer = draw_y
                        Dim hMaxRow As Integer = CInt(draw_y)
                        Dim bPageBreak As Boolean = False
                        For h = 0 To UBound(f_param)
                            draw_y = yValue
                            draw_x = base_x + mm2unit(f_param제목(h))
                            draw2_x = base_x + mm2unit(f_param제목(h + 1))
                            Dim strTempRemain As String = ""
                            ' A column that overflowed the previous page resumes with its stored
                            ' remainder. Columns without a remainder are read from the cell again,
                            ' so for that row they print again on the new page.
                            If b행자료존재(h) And str행자료(h) <> "" Then
                                str = str행자료(h)
GoTo L_PRINTSTRING
                            End If
                            ' 문자열 출력위치에 따른 문자열 가져오기
                            str = Trim(cls공통.checknull(.Cells(iCurrentRecord, arrX(h)).Text, "S"))
                            If Me.인쇄종류 = enum인쇄종류.거래처정보 And arrX(h) = 9 Then
                                ' In client mode, grid column 9 is printed joined with column 10
                                ' as "value9/value10".
                                str = str & "/" & Trim(cls공통.checknull(.Cells(iCurrentRecord, 10).Text, "S"))
                            End If
                            ' 출력!
L_PRINTSTRING:
                            ' 출력위치에 따른 문자열 가져오기
                            Dim size2 = e.Graphics.MeasureString(str, Me.font자료)
                            strTempRemain = ""
                            '  - 자료출력 x방향이 페이지를 넘어서는 경우
                            ' 해당 Column에 대해 [문자열!]을 출력 후 출력되지 않은 문자열을 이후 페이지 동일 Column에서 출력시킨다.
                            If size2.Width > draw2_x - draw_x Then
                                Dim iEnd As Integer = str.Length
                                For inx = 1 To iEnd
                                    strTempRemain = strTempRemain + Mid(str, inx, 1)
                                    size2 = e.Graphics.MeasureString(strTempRemain, Me.font자료)
                                    If size2.Width > draw2_x - draw_x Then
                                        strTempRemain = Mid(str, inx)
                                        str = Mid(str, 1, inx - 1)
                                        Exit For
                                    End If
                                Next
                            End If
                            e.Graphics.DrawString(str, Me.font자료, Me.brush, draw_x, draw_y) '2011.07.20
                            If strTempRemain = "" Then
                                str행자료(h) = ""
                                b행자료존재(h) = False
                            Else
                                ' Each wrapped line moves down one step. When that reaches end_y,
                                ' the remainder is saved for this column and the page ends without
                                ' advancing to the next grid row, so the next page starts on the
                                ' same row.
                                draw_y += data_step
                                If draw_y >= end_y Then
                                    '' 다음페이지로
                                    b행자료존재(h) = True
                                    str행자료(h) = strTempRemain
                                    bPageBreak = True
                                    Exit For
                                End If
                                str = strTempRemain
                                GoTo L_PRINTSTRING
                            End If
                            If draw_y > hMaxRow Then hMaxRow = CInt(draw_y)
                        Next
                        ' 행자료 출력 중 한번이라도 페이지넘어가는 경우 현재페이지 출력 중지
                        If bPageBreak Then
                            Exit While
                        End If

                        i = i + 1
                        iCurrentRecord = iCurrentRecord + 1
                        ' The next row starts below the tallest column of this row. Every fifth
                        ' printed row (i = 5, 10, ...) adds one extra blank step as a visual group
                        ' break.
                        draw_y = hMaxRow
                        draw_y += data_step
                        If i Mod 5 = 0 Then
                            draw_y += data_step
                        End If
                        '' 더이상 출력위치가 남아있지 않으면..
                        If draw_y >= end_y Then
                            Exit While
                        End If
                    End If

                    '2009.07.20
                    '' 더이상 출력위치가 남아있지 않으면..
                    If draw_y >= end_y Then
                        Exit While
                    End If
                End While
                ' Saved in form state so that the next PrintPage call resumes from this row.
                current_row = iCurrentRecord '2009.06.09
            End If
        End With

        ' Printing stops when all rows are used or when a page range has reached toPage. Otherwise
        ' another page is requested.
        If iCurrentRecord >= spread거래처마스터.ActiveSheet.RowCount Then
            '2009.06.09 인쇄할 행이 더 이상 없을 경우
            e.HasMorePages = False
        ElseIf printRange = Drawing.Printing.PrintRange.SomePages And page_no >= toPage Then
            e.HasMorePages = False
        Else
            e.HasMorePages = True
        End If
        page_no += 1
        ' A page before fromPage is not sent: the next page is drawn on the same sheet.
        If printRange = Drawing.Printing.PrintRange.SomePages And page_no <= fromPage Then
            e.Graphics.Clear(Color.White)
            If e.HasMorePages Then GoTo L_NEXTPAGE
        End If
    End Sub
End Class
