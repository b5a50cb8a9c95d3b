' Drives the entry form for one transfer voucher in add, edit or view mode. initForms loads the
' header and account rows into spread계정과목, snapshots them in m_이전전표, and enables the save buttons
' as the mode allows. The save paths read the dialog, require debit and credit totals to balance,
' then write the header and every account row inside one DatabaseManager transaction. After a
' save, the result is pushed into the caller's voucher list when the caller ID is "2100". A valid
' m_str작업종류 must be set before initForms, and ScreenId selects both the permission record and the
' settings folder.
Imports TALBENEX.DatabaseManager


Partial Public Class TransferVoucherForm
    Inherits System.Windows.Forms.Form

    Private Sub setToolTips()
        ' The form's tooltips and the toolbar's tooltips both follow the one checkbox, so turning
        ' it off silences both.
        ToolTip1.Active = chk툴팁표시.Checked
        toolbarsManager.ShowToolTips = chk툴팁표시.Checked
        toolbarsManager.Tools("수정전전표").SharedProps.ToolTipText = "수정되기 이전의 전표를 조회합니다."
        toolbarsManager.Tools("닫기").SharedProps.ToolTipText = "현재작업을 취소하고 이 화면을 종료합니다."

        ToolTip1.SetToolTip(ed외상잔액, "선택한 거래처의 외상잔액입니다." & vbCrLf &
                                           "(+) 잔액이면 받을 금액이고 (-) 잔액이면 갚아야 할 금액입니다.")
        ToolTip1.SetToolTip(chk상계후잔액, "외상잔액의 표시방법 입니다." & vbCrLf &
                                           "이것을 체크하면 [외상잔액 = 외상매출금잔액 - 외상매입금잔액]이 표시됩니다.")
        ToolTip1.SetToolTip(llb거래처, "거래처의 최근 거래내역을 조회합니다.")
        ToolTip1.SetToolTip(llb외상잔액, "거래처 원장을 조회합니다.")
        ToolTip1.SetToolTip(btn저장후계속, "전표를 저장한 후 전표입력 작업을 계속합니다.")
        ToolTip1.SetToolTip(btn저장후닫기, "전표를 저장한 후 이 화면을 닫습니다.")
        ToolTip1.SetToolTip(btn취소, "현재작업을 취소하고 이 화면을 닫습니다.")
        ToolTip1.SetToolTip(spread계정과목, "입력모드 전환: 문자를 직접입력하거나 <F2>키를 누르면 입력모드로 전환됩니다.")

    End Sub

    Private Sub set제목()
        ' Builds a parenthesised contact suffix from the name and the two phone fields, skipping
        ' blanks. For example, name "A", 긴급전화 "1" and a blank 전화 give " (A, 1)"; with all three
        ' blank no suffix is added.
        Dim str거래처 As String = ""
        Dim str제목 As String

        '----------------------------------------------
        ' 제목설정
        '----------------------------------------------

        str거래처 = Trim(m_전표.거래처명)

        If Trim(m_전표.긴급전화) <> "" Then
            If str거래처 <> "" Then
                str거래처 &= ", "
            End If
            str거래처 &= m_전표.긴급전화
        End If

        If Trim(m_전표.전화) <> "" Then
            If str거래처 <> "" Then
                str거래처 &= ", "
            End If
            str거래처 &= m_전표.전화
        End If


        If Trim(str거래처) <> "" Then
            str거래처 = " (" & str거래처 & ")"
        End If

        ' Title order is screen id, "-", the voucher type name plus "전표", a space, the mode, then
        ' the contact suffix.
        str제목 = getScrId(ScreenId) & "-" & cls전표.get전표종류명(m_str전표종류) & "전표"
        str제목 &= " " & m_str작업종류
        str제목 &= str거래처

        Me.Text = str제목

        set윈도우제목(Me, Me.Text)

    End Sub
    Private Sub setAuthority()
        ' The current enabled states are captured first and then both buttons are cleared. A
        ' button can therefore only be re-enabled if it was already enabled before, and both stay
        ' disabled when no permission record is read.
        Dim b추가권한 As Boolean = btn저장후계속.Enabled
        Dim b수정권한 As Boolean = btn저장후닫기.Enabled

        setToolTips()

        btn저장후계속.Enabled = False
        btn저장후닫기.Enabled = False

        With m_사용권한
            .화면번호 = getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드() Then
                If .have거부권한() Then
                    ' A deny permission aborts with an exception, so callers must be ready to
                    ' catch it.
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                If .have추가권한() Then
                    btn저장후계속.Enabled = b추가권한
                End If

                If .have수정권한() Then
                    btn저장후닫기.Enabled = b수정권한
                End If

                If .have조회권한() Then
                End If

                If .have모든권한() Then
                    btn저장후계속.Enabled = b추가권한
                    btn저장후닫기.Enabled = b수정권한
                End If
            End If
        End With
    End Sub
    Private Sub setToolStatus()
        Dim b수정전전표 As Boolean = False

        ' The earlier-version tool is offered only in edit or view mode, and only when the voucher
        ' records a nonzero 이전전표번호.
        Select Case m_str작업종류
            Case cls작업종류.수정, cls작업종류.조회
                If m_전표.이전전표번호 <> 0 Then
                    b수정전전표 = True
                End If
        End Select

        toolbarsManager.Tools("수정전전표").SharedProps.Enabled = b수정전전표

    End Sub
    Public Function initForms() As Boolean
        Dim dbl차변합계 As Double = 0.0

        Try
            ' Each init step returns False to stop. Exit Try falls through to the final Return
            ' False without showing an error.
            If Not initFirst() Then
                Exit Try
            End If

            If Not initDialogItems() Then
                Exit Try
            End If


            '화면환경설정
            setToolStatus()

            '작업종료후 다음동작설정 닫기
            btn저장후계속.Enabled = False
            ' Both save buttons start disabled, and each mode case below re-enables only what it
            ' allows, so view mode ends with neither enabled.
            btn저장후닫기.Enabled = False


            m_전표.전표종류 = m_str전표종류
            Call 전표종류별_환경설정(False)

            '작업종류에 따라 처리
            Select Case m_str작업종류
                ' Add mode takes its date from the work environment and a fresh number. If rows
                ' are already in the grid, totals are shown, and save-and-continue is turned off
                ' again so only save-and-close remains.
                Case cls작업종류.추가
                    m_전표.거래일자 = g_작업환경.작업일자
                    assign신규전표번호()

                    btn저장후계속.Enabled = True
                    btn저장후닫기.Enabled = True

                    toolbarsManager.Tools("수정전전표").SharedProps.Enabled = False

                    'Spread에 데이타가 존재하면....
                    If spread계정과목.ActiveSheet.RowCount > 0 Then
                        '차대변 합계 계산 및 데이타 표시
                        Call calcSpread()
                        btn저장후계속.Enabled = False
                        '적요 자동입력 사용이면...
                        autoMake적요(True) '첫번째 계정에 대한 적요만 작성됨
                    End If

                ' Edit mode loads the stored header and rows, then copies them into m_이전전표. That
                ' snapshot is later used by check수정된자료 for comparison and by process전표갱신 to delete
                ' the old records. Only save-and-close is enabled, so editing always ends in an
                ' update and close.
                Case cls작업종류.수정
                    m_전표.거래일자 = m_거래일자
                    m_전표.전표번호 = m_전표번호

                    If Not setDialogItems() Then
                        Return False
                    End If


                    If Not cls대체전표.loadSpread계정과목(spread계정과목, 0, strFieldArray, m_전표.거래일자, m_전표.전표번호) Then
                        Return False
                    End If

                    ' The copy has to happen after both loads so the snapshot holds the saved
                    ' voucher and not an empty one.
                    m_전표.copyTo(m_이전전표)
                    m_전표.assign이전거래일자(m_이전전표)

                    Call assign신규전표번호()
                    btn저장후닫기.Enabled = True

                    getValueRowspread계정과목(0)

                    Call dis계정별적요()
                    Call calcSpread()

                ' View mode loads the same data as edit mode, but locks the type, the date and the
                ' text fields and leaves both save buttons disabled.
                Case cls작업종류.조회
                    m_전표.거래일자 = m_거래일자
                    m_전표.전표번호 = m_전표번호

                    If Not setDialogItems() Then
                        Return False
                    End If

                    If Not cls대체전표.loadSpread계정과목(spread계정과목, 0, strFieldArray, m_전표.거래일자, m_전표.전표번호) Then
                        Return False
                    End If

                    ucb전표종류.Enabled = False
                    dt거래일자.Enabled = False
                    ed적요.ReadOnly = True
                    ed비고.ReadOnly = True


                    getValueRowspread계정과목(0)

                    Call dis계정별적요()
                    Call calcSpread()

                Case Else
                    MsgBox("작업종류가 지정되지 않았습니다.", MsgBoxStyle.Information)
                    Return False
            End Select

            spread계정과목.Focus()

            Return True
        Catch ex As Exception
            ' Any exception is reported through disErrMsg and initForms returns False.
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try


        Return False
    End Function
    Private Sub updateRowSpread전표리스트(ByVal row As Integer,
                      ByVal 전표 As cls전표)

        Dim column As Integer
        Dim cur As String = ""
        Dim bUpdate As Boolean
        Dim value As String

        ' Only callers with ID "2100" own a voucher list that can be updated, so every other
        ' caller returns immediately.
        If m_strCallerID <> "2100" Then Exit Sub

        ' Rejects a row index past the list's last row. For example, with 5 rows, row 5 fails
        ' because 5 < 6.
        If Dialog2100.spread전표리스트.ActiveSheet.RowCount < row + 1 Then
            MsgBox("updateRowSpread전표리스트: 잘못된 행 번호입니다", MsgBoxStyle.Information)
            Exit Sub
        End If

        Call 전표.get출력여부()

        ' Walks all 33 list columns, but only the cases below write a value. Any other column
        ' keeps its current content because bUpdate is False.
        For column = 0 To 32
            bUpdate = True
            cur = "T"

            Select Case column
                Case 0 '출력명세서발행여부
                    ' Columns 0 and 1 are written through Formula as "True" or "False"; every
                    ' other written column uses Text.
                    cur = "B"
                    value = "False"
                    If 전표.명세서출력여부 = "Y" Then
                        value = "True"
                    End If
                Case 1 '출력계산서발행여부
                    cur = "B"
                    value = "False"
                    If 전표.계산서출력여부 = "Y" Then
                        value = "True"
                    End If

                Case 9 '거래일자
                    value = 전표.거래일자.ToShortDateString
                Case 10 '거래처
                    value = 전표.거래처명 & "=" & 전표.거래처코드
                Case 11 '전표번호
                    value = 전표.전표번호
                    If 전표.이전전표번호 <> 0 Then
                        ' Only column 11 is tinted to mark a voucher that replaced an earlier one.
                        Dialog2100.spread전표리스트.ActiveSheet.Cells(row, column).BackColor = cls전표.색상_수정전표_배경
                    End If

                Case 13 '전표종류
                    value = 전표.전표종류명 & "=" & 전표.전표종류
                    Select Case 전표.전표종류
                        Case cls전표종류.대체
                            ' For transfer vouchers the whole row gets the transfer foreground and
                            ' background colours, not just this cell.
                            Dialog2100.spread전표리스트.ActiveSheet.Rows(row).ForeColor = cls전표.색상_대체전표_전경
                            Dialog2100.spread전표리스트.ActiveSheet.Rows(row).BackColor = cls전표.색상_대체전표_배경
                    End Select

                Case 14 '구분
                    value = ""

                Case 15 '적요
                    value = 전표.적요
                Case 17 '공급가액
                    value = cls작업환경.format_internal(전표.공급가액)
                Case 19 '합계금액
                    value = cls작업환경.format_internal(전표.합계금액)
                Case 28 '비고
                    value = 전표.비고

                Case 31 '폐기여부
                    value = 전표.폐기여부
                Case 32 'ID
                    value = 전표.ID

                Case Else
                    bUpdate = False
                    value = ""
            End Select

            If bUpdate Then
                If cur = "B" Then
                    Dialog2100.spread전표리스트.ActiveSheet.Cells(row, column).Formula = value
                Else
                    Dialog2100.spread전표리스트.ActiveSheet.Cells(row, column).Text = value
                End If
            End If
        Next

        Dialog2100.splt상품리스트.Refresh()
        ' DoEvents lets the list repaint before control returns to the save routine.
        Application.DoEvents()
    End Sub
    Private Sub updateCurrentRowSpread전표리스트(ByVal 전표 As cls전표)
        Dim frm As VoucherListForm = Dialog2100
        If m_strCallerID <> "2100" Then Exit Sub

        Dim row As Integer

        ' Overwrites whichever row is active in the list, so that row must still be the one this
        ' voucher was opened from.
        row = Dialog2100.spread전표리스트.ActiveSheet.ActiveRowIndex

        updateRowSpread전표리스트(row, 전표)

        With frm
            ' After the row is rewritten, the list form rereads it into its own m_전표 and refreshes
            ' its detail fields and product grid from that object.
            .getValuespread전표리스트(row)
            .setValueDialogItems(.m_전표)

            .displaySpread상품리스트()
        End With

    End Sub
    Private Sub appendRowSpread전표리스트(ByVal 전표 As cls전표)
        Dim frm As VoucherListForm = Dialog2100
        Dim row As Integer

        If m_strCallerID <> "2100" Then Exit Sub


        ' The new row goes at the end, for example at index 7 when the list has 7 rows, and it is
        ' made active before being filled.
        row = Dialog2100.spread전표리스트.ActiveSheet.RowCount
        Dialog2100.spread전표리스트.ActiveSheet.AddRows(row, 1)
        Dialog2100.spread전표리스트.ActiveSheet.ActiveRowIndex = row

        updateRowSpread전표리스트(row, 전표)

        With frm
            .getValuespread전표리스트(row)
            .setValueDialogItems(.m_전표)

            .displaySpread상품리스트()
        End With

    End Sub
    Private Sub calcSpread()
        Dim i As Integer
        Dim msg As String

        ' The totals are reset before summing so that repeated calls never accumulate.
        m_차변합계 = 0.0
        m_대변합계 = 0.0

        Try
            With spread계정과목.ActiveSheet
                For i = 0 To .RowCount - 1
                    ' Column 2 holds the debit and column 3 the credit of each account row. For
                    ' example, one debit of 100,000 against credits of 60,000 and 40,000 gives
                    ' both totals 100,000 and shows "=".
                    m_차변합계 = m_차변합계 + CDbl(checknull(.Cells(i, 2).Text, "D"))
                    m_대변합계 = m_대변합계 + CDbl(checknull(.Cells(i, 3).Text, "D"))
                Next
            End With

            lb차변합계.Text = cls작업환경.format_internal(m_차변합계)
            lb대변합계.Text = cls작업환경.format_internal(m_대변합계)

            msg = "="
            If m_차변합계 > m_대변합계 Then
                msg = ">"
            ElseIf m_차변합계 < m_대변합계 Then
                msg = "<"
            End If

            lb대차비교.Text = msg

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try
    End Sub
    Private Function process전표추가(Optional ByVal b명세서출력 As Boolean = False) As Boolean
        Dim bSuccess As Boolean = False
        Dim bTransactionBegun As Boolean = False
        Dim str로그 As String
        Dim str로그제목 As String
        Dim i As Integer

        Dim aj As New cls자동분개

        ' Saving counts as user activity, so the screen-saver timer restarts.
        g_작업환경.화면보호기_시작시간 = Now()

        Try
            ' An unbalanced voucher is refused before any logging or database work starts.
            If Not do차대변합계검사() Then
                MsgBox("차변과 대변의 합계금액이 일치하지 않습니다.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "알림")
                Exit Try
            End If

            If g_작업환경.b로그기록여부_전표작업 Then

                str로그제목 = "자료추가"
                str로그 = "전표추가작업[" & m_전표.전표종류명 & ", " & _
                          m_전표.거래일자.ToShortDateString & ", " & _
                          CStr(m_전표.전표번호) & ", " & _
                          m_전표.거래처명 & "(" & m_전표.거래처코드 & ")] 시작"

                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그, str로그제목, "1", "", 0)
            End If


            ' m_bDoEvents is False while records are written and set back to True after the save,
            ' whatever the outcome.
            m_bDoEvents = False

            ' The header and all rows share one transaction. Any Exit Try leaves bSuccess False,
            ' and the check after the Try then rolls back.
            DatabaseManager.beginTrans()
            bTransactionBegun = True

            If Not m_전표.write전표레코드(ScreenId, m_전표, cls기록종류.추가) Then
                Exit Try
            End If

            If g_작업환경.b로그기록여부_전표작업 Then
                str로그 = "전표추가작업[" & m_전표.전표종류명 & ", " & _
                          m_전표.거래일자.ToShortDateString & ", " & _
                          CStr(m_전표.전표번호) & ", " & _
                          m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"

            End If

            With spread계정과목.ActiveSheet
                For i = 0 To .RowCount - 1
                    ' Rows are read one by one into m_대체전표, and the loop stops at the first row
                    ' getValueRowspread계정과목 rejects.
                    If Not Me.getValueRowspread계정과목(i) Then
                        Exit For
                    End If

                    ' Each row takes its date, number and type from the header just written, so
                    ' every row is stored under the header's key.
                    m_대체전표.거래일자 = m_전표.거래일자
                    m_대체전표.전표번호 = m_전표.전표번호
                    m_대체전표.전표종류 = m_전표.전표종류
                    m_대체전표.전표종류명 = m_전표.전표종류명
                    m_대체전표.자료순서 = 0

                    '대체전표
                    If Not m_대체전표.write레코드(False) Then
                        Exit Try
                    End If

                    If Not aj.대체전표관련자료기록(ScreenId, m_대체전표, False) Then
                        Exit Try
                    End If

                    ' Account-partner records are written only for rows that name a partner code.
                    If m_대체전표.거래처코드 <> "" Then

                        If Not aj.거래처관련자료기록(ScreenId, m_대체전표) Then
                            Exit Try
                        End If
                    End If

                Next
            End With

            ' A failed commit leaves bTransactionBegun True, so the rollback after the Try still
            ' runs.
            bSuccess = DatabaseManager.commitTrans()

            If Not bSuccess Then Exit Try

            bTransactionBegun = False

            bSuccess = True

            ' On success the snapshot is updated, the list gets a new row, and the dialog is
            ' cleared with a fresh number for the next entry.
            m_b자료수정됨 = False
            m_전표번호 = m_전표.전표번호
            m_전표.copyTo(m_이전전표)
            m_bModified = True
            m_bFinished = True

            Call appendRowSpread전표리스트(m_전표)
            Call resetDialogItems()
            Call assign신규전표번호()

            spread계정과목.Focus()

        Catch ex As Exception
            If bTransactionBegun Then DatabaseManager.rollbackTrans()
            bTransactionBegun = False
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

        ' This rollback covers every early exit taken before the commit succeeded.
        If bTransactionBegun And Not bSuccess Then DatabaseManager.rollbackTrans()


        ' The start log line is completed with a result suffix and written again. The header text
        ' was rebuilt after the header write, so it shows the number actually saved.
        If g_작업환경.b로그기록여부_전표작업 Then
            If bSuccess Then
                str로그 &= " 완료."
            Else
                str로그 &= " 실패."
            End If

            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그, str로그제목, "1", "", 0)
        End If

        m_bDoEvents = True

        process전표추가 = bSuccess
    End Function
    Private Function process전표갱신(Optional ByVal b명세서출력 As Boolean = False) As Boolean
        Dim bSuccess As Boolean = False
        Dim bTransactionBegun As Boolean = False
        Dim str로그 As String
        Dim str로그제목 As String

        Dim i As Integer
        Dim aj As New cls자동분개

        g_작업환경.화면보호기_시작시간 = Now()

        Try
            If Not do차대변합계검사() Then
                MsgBox("차변과 대변의 합계금액이 일치하지 않습니다.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "알림")
                Exit Try
            End If

            If g_작업환경.b로그기록여부_전표작업 Then
                str로그제목 = "자료갱신"
                ' The start log describes the stored voucher from m_이전전표, not the edited values.
                str로그 = "전표갱신작업[" & m_이전전표.전표종류명 & ", " & _
                          m_이전전표.거래일자.ToShortDateString & ", " & _
                          m_이전전표.전표번호 & ", " & _
                          m_이전전표.거래처명 & "(" & m_이전전표.거래처코드 & ")] 시작"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그, str로그제목, "1", "", 0)
            End If

            m_bDoEvents = False

            DatabaseManager.beginTrans()
            bTransactionBegun = True

            '이전전표 삭제
            If Not (m_이전전표.delete대체전표()) Then
                bSuccess = False
                Throw New Exception("수정된 전표를 저장할 수 없습니다. " & "수정전전표 보관 오류")
            End If

            With m_전표
                ' The old number is kept only when the date is unchanged. Otherwise it is cleared
                ' to 0 before write전표레코드.
                If Not (m_전표.거래일자 = m_이전전표.거래일자) Then
                    .전표번호 = 0
                End If

                .assign이전거래일자(m_이전전표)
                .최종수정일자 = Now()
                .최종수정자 = g_작업환경.작업자아이디


            End With

            ' The header is written with the add record kind because the old one was removed
            ' above.
            If Not m_전표.write전표레코드(ScreenId, m_전표, cls기록종류.추가) Then
                Exit Try
            End If


            With spread계정과목.ActiveSheet
                For i = 0 To .RowCount - 1
                    If Not Me.getValueRowspread계정과목(i) Then
                        Exit For
                    End If

                    ' Unlike the add path, 자료순서 is not reset here, so rows keep whatever value
                    ' getValueRowspread계정과목 loaded.
                    m_대체전표.거래일자 = m_전표.거래일자
                    m_대체전표.전표번호 = m_전표.전표번호
                    m_대체전표.전표종류 = m_전표.전표종류
                    m_대체전표.전표종류명 = m_전표.전표종류명

                    If Not m_대체전표.write레코드(False) Then
                        Exit Try
                    End If

                    If Not aj.대체전표관련자료기록(ScreenId, m_대체전표, False) Then
                        Exit Try
                    End If

                    If m_대체전표.거래처코드 <> "" Then
                        If Not aj.거래처관련자료기록(ScreenId, m_대체전표) Then
                            Exit Try
                        End If
                    End If
                Next
            End With

            If g_작업환경.b로그기록여부_전표작업 Then
                ' The result log shows the old number, then "to", then the new number.
                str로그 = "전표갱신작업[" & m_전표.전표종류명 & ", " & _
                          m_전표.거래일자.ToShortDateString & ", " & _
                          m_이전전표.전표번호 & " to " & _
                          m_전표.전표번호 & ", " & _
                          m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
            End If

            bSuccess = DatabaseManager.commitTrans()

            If Not bSuccess Then Exit Try

            '성공적으로 종료된 경우
            '----------------------------------------------------------------
            bTransactionBegun = False

            m_b전표저장됨 = True

            m_b자료수정됨 = False
            m_bModified = True

            ' The list row that was open is overwritten in place, and the dialog is reloaded from
            ' the saved voucher.
            Call updateCurrentRowSpread전표리스트(m_전표)
            Call setDialogItems()
            m_bFinished = True
        Catch ex As Exception
            If bTransactionBegun Then DatabaseManager.rollbackTrans()
            bTransactionBegun = False
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

        If bTransactionBegun And Not bSuccess Then DatabaseManager.rollbackTrans()

        m_bDoEvents = True

        If g_작업환경.b로그기록여부_전표작업 Then
            If bSuccess Then
                str로그 &= " 완료."
            Else
                str로그 &= " 실패."
            End If

            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그, str로그제목, "1", "", 0)
        End If

        process전표갱신 = bSuccess
    End Function
    Private Sub process저장후계속(Optional ByVal b명세서출력 As Boolean = False)
        Dim bSuccess As Boolean = True

        ' A keyboard shortcut or other path can reach this routine, so the button's enabled state
        ' acts as the permission check.
        If Not btn저장후계속.Enabled Then Exit Sub

        With spread계정과목.ActiveSheet
            ' Ends any cell edit in progress so the last typed value is in the grid before the
            ' rows are read.
            processEditModeOff(.ActiveRowIndex, .ActiveColumnIndex, False)
        End With

        Call getDialogItems()

        bSuccess = process전표추가(b명세서출력)

        If bSuccess Then
            m_bCanceld = False
            ' After a successful add, the grid shrinks to one row ready for the next voucher.
            spread계정과목.ActiveSheet.RowCount = 1
        End If

        spread계정과목.Focus()
    End Sub
    Private Sub process저장후닫기(Optional ByVal b명세서출력 As Boolean = False)
        Dim bSuccess As Boolean = True

        If Not btn저장후닫기.Enabled Then Exit Sub

        With spread계정과목.ActiveSheet
            processEditModeOff(.ActiveRowIndex, .ActiveColumnIndex, False)
        End With

        Call getDialogItems()

        ' A zero voucher number means the voucher was never stored, so it is added; any other
        ' number is updated.
        If m_전표.전표번호 = 0 Then
            bSuccess = process전표추가(b명세서출력)
        Else
            bSuccess = process전표갱신(b명세서출력)
        End If

        If bSuccess Then
            m_bCanceld = False
            ' m_거래일자 keeps the saved date after the form closes.
            m_거래일자 = m_전표.거래일자
            Me.Close()
        End If
    End Sub
    Private Sub process닫기()
        Try
            Me.Close()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try
    End Sub
    Private Sub loadConfig()
        Dim str값 As String
        Dim nWidth As Integer
        Dim nHeight As Integer

        chk툴팁표시.Checked = True
        ' Tooltips default to on and are turned off only when the stored value is exactly "false"
        ' after lower-casing.
        str값 = checknull(cls환경설정.getConfigString폴더별("툴팁표시여부", getScrId(ScreenId)), "S").ToLower
        If str값 = "false" Then
            chk툴팁표시.Checked = False
        End If

        nWidth = CInt(checknull(cls환경설정.getConfigString폴더별("2130-Width", ""), "N"))
        nHeight = CInt(checknull(cls환경설정.getConfigString폴더별("2130-Height", ""), "N"))

        ' A stored size is applied only when both values are nonzero, and each is capped. For
        ' example, 1280 by 900 becomes 1024 by 768, while 1280 by 0 is ignored completely.
        If nWidth <> 0 And nHeight <> 0 Then
            If nWidth > 1024 Then
                nWidth = 1024
            End If

            If nHeight > 768 Then
                nHeight = 768
            End If

            Me.Width = nWidth
            Me.Height = nHeight
        End If

        str값 = Trim(cls환경설정.getConfigString폴더별("2130-상계후잔액", "")).ToLower
        If str값 = "true" Then
            chk상계후잔액.Checked = True
        End If
    End Sub
    Private Sub saveConfig()
        ' Only the tooltip setting is kept per screen; size and the offset-balance flag go to the
        ' shared "" folder under fixed keys.
        cls환경설정.setConfigString폴더별("툴팁표시여부", chk툴팁표시.Checked, getScrId(ScreenId))

        cls환경설정.setConfigString폴더별("2130-Width", Me.Width, "")
        cls환경설정.setConfigString폴더별("2130-Height", Me.Height, "")
        cls환경설정.setConfigString폴더별("2130-상계후잔액", chk상계후잔액.Checked, "")
    End Sub
    Private Function check수정된자료() As Boolean
        Dim b수정 As Boolean = False

        Call getDialogItems()

        ' In add mode the snapshot takes the current date and type, so changing those two alone
        ' never counts as an edit.
        If m_str작업종류 = cls작업종류.추가 Then

            '수정전{
            m_이전전표.거래일자 = m_전표.거래일자
            m_이전전표.전표종류 = m_전표.전표종류
            '}수정전
        End If


        ' The voucher counts as modified when any listed header field differs from the snapshot.
        If (m_이전전표.거래일자 = m_전표.거래일자) And _
           (m_이전전표.전표종류 = m_전표.전표종류) And _
           (m_이전전표.거래처코드 = m_전표.거래처코드) And _
           (m_이전전표.공급가액 = m_전표.공급가액) And _
           (m_이전전표.부가세 = m_전표.부가세) And _
           (m_이전전표.합계금액 = m_전표.합계금액) And _
           (m_이전전표.운반비 = m_전표.운반비) And _
           (m_이전전표.외상금액 = m_전표.외상금액) And _
           (m_이전전표.현금금액 = m_전표.현금금액) And _
           (m_이전전표.은행금액 = m_전표.은행금액) And _
           (m_이전전표.계좌번호 = m_전표.계좌번호) And _
           (m_이전전표.카드금액 = m_전표.카드금액) And _
           (m_이전전표.카드구분 = m_전표.카드구분) And _
           (m_이전전표.카드번호 = m_전표.카드번호) And _
           (m_이전전표.어음금액 = m_전표.어음금액) And _
           (m_이전전표.어음번호 = m_전표.어음번호) And _
           (m_이전전표.적요 = m_전표.적요) And _
           (m_이전전표.비고 = m_전표.비고) And _
           (m_이전전표.내부전달사항 = m_전표.내부전달사항) Then
        Else
            b수정 = True
        End If

        ' An empty 적요 always reports unmodified, whatever else has changed.
        If m_전표.적요 = "" Then
            b수정 = False
        End If

        check수정된자료 = b수정
    End Function


End Class
