Partial Public Class EmployeeMasterForm
    Inherits System.Windows.Forms.Form

#Region " 다이어로그 항목 값을 읽어온다 "
    ''' <summary>
    ''' Copies every input control into the given object. Text goes through cls공통.checknull with "S"
    ''' and is then trimmed. Both record기록 and record추가 call this first and then check the resulting
    ''' 직원번호 and 직원명.
    ''' </summary>
    Private Sub getValueDialogItems(ByVal 직원마스터 As cls직원마스터)
        With 직원마스터
            ' The business site code comes from the working environment, not from any control on
            ' the dialog.
            .사업장코드 = g_작업환경.사업장코드
            .사용자아이디 = Trim(cls공통.checknull(ed사용자아이디.Text, "S"))
            ' The password is only trimmed; unlike the other text fields it does not go through
            ' checknull.
            .사용자암호 = Trim(ed사용자암호.Text)
            .직원번호 = Trim(cls공통.checknull(ed직원번호.Text, "S"))
            .직원명 = Trim(cls공통.checknull(ed직원명.Text, "S"))

            ' Combo boxes supply the code through Value and the display name through Text, so the
            ' object holds both.
            .직원직급 = CStr(cb직원직급.Value)
            .직급명 = cb직원직급.Text
            .직원직책 = Trim(cls공통.checknull(ed직원직책.Text, "S"))
            .직원부서 = CStr(cb직원부서.Value)
            .부서명 = cb직원부서.Text
            .직원부서장 = cb직원부서장.Text
            .직원입사일자 = dt직원입사일자.Value
            ' Checkboxes are stored as "Y" or "N", which setValueDialogItems reads back without
            ' regard to case.
            If chk직원재직여부.Checked Then
                .직원재직여부 = "Y"
            Else
                .직원재직여부 = "N"
            End If
            .직원퇴사일자 = dt직원퇴사일자.Value
            ' Permission items are written as "label=code". For example, "일반=3" splits into two
            ' parts and "3" is stored. Text without '=' gives one part (UBound 0), so "9" is
            ' stored.
            Dim 권한() As String = cb직원사용권한.Text.Split("="c)
            If UBound(권한) >= 1 Then
                .직원사용권한 = 권한(1)
            Else
                .직원사용권한 = "9"
            End If
            .직원주민번호 = Trim(cls공통.checknull(ed직원주민번호.Text, "S"))
            .직원생일 = dt직원생일.Value
            .직원전화번호 = Trim(cls공통.checknull(ed직원전화번호.Text, "S"))
            .직원긴급연락처 = Trim(cls공통.checknull(ed직원긴급연락처.Text, "S"))
            .직원회사연락처 = Trim(cls공통.checknull(ed직원회사연락처.Text, "S"))
            .직원우편번호 = Trim(cls공통.checknull(ed직원우편번호.Text, "S"))
            .직원주소 = Trim(cls공통.checknull(ed직원주소.Text, "S"))
            .직원전자우편 = Trim(cls공통.checknull(ed직원전자우편.Text, "S"))
            .직원은행코드 = CStr(cb직원은행코드.Value)
            .직원급여통장 = Trim(cls공통.checknull(ed직원급여통장.Text, "S"))
            .권한그룹코드 = CStr(cb권한그룹코드.Value)
            .직원비고 = Trim(cls공통.checknull(ed직원비고.Text, "S"))
            If chk폐기여부.Checked Then
                .폐기여부 = "Y"
            Else
                .폐기여부 = "N"
            End If
            ' Registration and modification fields are read from the controls here; record추가 and
            ' record기록 then overwrite the stamps that each of them owns.
            With 직원마스터
                .등록일자 = dt등록일자.Value
                .등록자 = Trim(ed등록자.Text)
                .최종수정일자 = dt수정일자.Value
                .최종수정자 = Trim(ed수정자.Text)
            End With
        End With
    End Sub
#End Region

#Region " 다이어로그에 값을 설정한다 "
    ''' <summary>
    ''' Fills the controls from the object and decides which ones are editable, based on the current
    ''' toolbar mode and the operator.
    ''' </summary>
    Private Sub setValueDialogItems(ByVal 직원마스터 As cls직원마스터)

        ed사용자아이디.Text = 직원마스터.사용자아이디     '사용자아이디

        ed사용자암호.Text = 직원마스터.사용자암호           '사용자암호
        ' bPasswd is the ReadOnly value for the password box, while b등록 and b수정 are the inverse of
        ' the enabled state of the append and write buttons. All three start locked, so in view
        ' mode the password stays read-only and both buttons stay disabled.
        Dim bPasswd As Boolean = True
        Dim b등록 As Boolean
        Dim b수정 As Boolean
        b등록 = True
        b수정 = True
        If CType(ToolbarsManager.Tools("추가"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            bPasswd = False
            b등록 = False
        ElseIf CType(ToolbarsManager.Tools("수정"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            ' In edit mode, the password and the write button unlock only when the operator's
            ' security level is 1 or lower, the operator is editing their own record, or the
            ' operator is the admin ID.
            If (g_작업환경.작업자보안레벨 <= 1) Or _
               (g_작업환경.작업자아이디 = 직원마스터.사용자아이디) Or _
               (g_작업환경.작업자아이디 = 관리자ID()) Then
                bPasswd = False
                b수정 = False
            End If
            ' The admin account's user ID cannot be changed from this dialog.
            If 직원마스터.사용자아이디 = 관리자ID() Then
                ed사용자아이디.ReadOnly = True
            Else
                ed사용자아이디.ReadOnly = False
            End If
        End If
        ed사용자암호.ReadOnly = bPasswd

        btnAppend.Enabled = Not b등록
        btnWrite.Enabled = Not b수정

        ' The employee number stays editable only in add mode.
        ed직원번호.Text = 직원마스터.직원번호   '직원번호
        ed직원번호.Enabled = False
        If CType(ToolbarsManager.Tools("추가"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            ed직원번호.Enabled = True
        End If
        ed직원명.Text = 직원마스터.직원명   '직원명
        cb직원직급.Value = 직원마스터.직원직급   '직원직급
        ed직원직책.Text = 직원마스터.직원직책       '직원직책
        cb직원부서.Value = 직원마스터.직원부서   '직원부서
        cb직원부서장.Text = 직원마스터.직원부서장   '직원부서장
        dt직원입사일자.Enabled = False
        ' Year 1 is the DateTime default and is treated as no date. In that case the picker shows
        ' Now and stays disabled; a stored date enables it.
        If 직원마스터.직원입사일자.Year <> 1 Then
            dt직원입사일자.Value = 직원마스터.직원입사일자   '직원입사일자
            dt직원입사일자.Enabled = True
        Else
            dt직원입사일자.Value = Now
        End If
        ' The leave-date picker is enabled only for a record that is not employed and has a stored
        ' leave date. Employed records just show Now.
        dt직원퇴사일자.Enabled = False

        If 직원마스터.직원재직여부.ToUpper = "Y" Then
            chk직원재직여부.Checked = True
            dt직원퇴사일자.Value = Now
        Else
            chk직원재직여부.Checked = False
            If 직원마스터.직원퇴사일자.Year <> 1 Then
                dt직원퇴사일자.Value = 직원마스터.직원퇴사일자   '직원퇴사일자
                dt직원퇴사일자.Enabled = True
            Else
                dt직원퇴사일자.Value = Now
            End If
        End If

        ' Selects each item in turn and compares the code after '=' with the stored permission.
        ' Exit For leaves i at the matching index.
        Dim i As Integer
        For i = 0 To cb직원사용권한.Items.Count - 1
            cb직원사용권한.SelectedIndex = i
            Dim 권한() As String = cb직원사용권한.Text.Split("="c)
            If UBound(권한) >= 1 Then
                If 권한(1) = 직원마스터.직원사용권한 Then Exit For
            End If
        Next
        ' When nothing matches, the loop ends with i equal to Count and the first item is
        ' selected. For example, with 4 items and no match, i is 4.
        If i = cb직원사용권한.Items.Count Then
            cb직원사용권한.SelectedIndex = 0
        End If

        ed직원주민번호.Text = 직원마스터.직원주민번호           '직원주민번호
        dt직원생일.Enabled = False
        If 직원마스터.직원생일.Year <> 1 Then
            dt직원생일.Value = 직원마스터.직원생일   '직원생일
            dt직원생일.Enabled = True
        Else
            dt직원생일.Value = Now
        End If
        ed직원전화번호.Text = 직원마스터.직원전화번호         '직원전화번호
        ed직원긴급연락처.Text = 직원마스터.직원긴급연락처       '직원긴급연락처
        ed직원회사연락처.Text = 직원마스터.직원회사연락처
        ed직원우편번호.Text = 직원마스터.직원우편번호           '직원우편번호
        ed직원주소.Text = 직원마스터.직원주소 '직원주소
        ed직원전자우편.Text = 직원마스터.직원전자우편           '직원전자우편
        cb직원은행코드.Value = 직원마스터.직원은행코드           '직원은행코드
        ed직원급여통장.Text = 직원마스터.직원급여통장         '직원급여통장
        cb권한그룹코드.Value = 직원마스터.권한그룹코드           '권한그룹코드
        ed직원비고.Text = 직원마스터.직원비고         '직원비고
        ' Only the admin operator may change the retired flag.
        chk폐기여부.Enabled = False
        If g_작업환경.작업자아이디 = 관리자ID() Then
            chk폐기여부.Enabled = True
        End If
        If 직원마스터.폐기여부.ToUpper = "Y" Then       '폐기여부
            chk폐기여부.Checked = True
        Else
            chk폐기여부.Checked = False
        End If
        With 직원마스터
            ed등록자.Text = .등록자   '등록자
            If .등록일자.Year <> 1 Then
                dt등록일자.Value = .등록일자   '등록일자
            Else
                dt등록일자.Value = Now
            End If
            ed수정자.Text = .최종수정자   '최종수정자
            ' The modification date is shown only when a modifier name exists and the date is set;
            ' otherwise Now is shown.
            If .최종수정자 <> "" And .최종수정일자.Year <> 1 Then
                dt수정일자.Value = .최종수정일자   '최종수정일자
            Else
                dt수정일자.Value = Now
            End If
        End With
    End Sub
#End Region

#Region " 스프레드 행을 추가한다 "
    ''' <summary>
    ''' Inserts one row after the last one, at the old RowCount (5 rows give new index 5). The new
    ''' row is made active so that updateRowSpread직원마스터 writes into it.
    ''' </summary>
    Private Sub appendRowSpread직원마스터(ByVal 직원마스터 As cls직원마스터)
        Dim m_row As Integer
        m_row = spread직원마스터.ActiveSheet.RowCount
        spread직원마스터.ActiveSheet.Rows.Add(m_row, 1)
        spread직원마스터.ActiveSheet.ActiveRowIndex = m_row
        updateRowSpread직원마스터(직원마스터)
    End Sub
#End Region

#Region " 스프레드 행을 수정한다 "
    ''' <summary>
    ''' Writes columns 0 to 27 of the active row in a fixed order. For example, column 8 holds the
    ''' permission code, 9 the hire date and 27 the ID. Any code that reads the row back by column,
    ''' such as getValueSpread직원마스터, depends on these positions.
    ''' </summary>
    Private Sub updateRowSpread직원마스터(ByVal 직원마스터 As cls직원마스터)
        Dim i, m_row As Integer
        Dim sVal As String
        ' An empty sheet gets a row 0 first, so the cell writes have a target.
        If spread직원마스터.ActiveSheet.RowCount <= 0 Then
            m_row = 0
            spread직원마스터.ActiveSheet.Rows.Add(m_row, 1)
        Else
            m_row = spread직원마스터.ActiveSheet.ActiveRowIndex
        End If

        With 직원마스터
            For i = 0 To 27
                Select Case i
                    Case 0
                        sVal = .사용자아이디
                    Case 1
                        sVal = .사용자암호
                    Case 2
                        sVal = .직원번호
                    Case 3
                        sVal = .직원명
                    Case 4
                        sVal = .직원직급
                    Case 5
                        sVal = .직원직책
                    Case 6
                        sVal = .직원부서
                    Case 7
                        sVal = .직원부서장
                    Case 9
                        sVal = cls공통.getStrDate(.직원입사일자, False)
                    Case 10
                        sVal = .직원재직여부
                    Case 11
                        ' For an employed record the leave-date column is left empty.
                        If .직원재직여부.ToUpper = "Y" Then
                            sVal = ""
                        Else
                            sVal = cls공통.getStrDate(.직원퇴사일자, False)
                        End If
                    Case 8
                        sVal = .직원사용권한
                    Case 12
                        sVal = .직원주민번호
                    Case 13
                        ' The "u" format gives "yyyy-MM-dd HH:mm:ssZ". Removing the Z leaves a
                        ' sortable date and time with no zone letter.
                        sVal = .직원생일.ToString("u").Replace("Z", "")
                    Case 14
                        sVal = .직원전화번호
                    Case 15
                        sVal = .직원긴급연락처
                    Case 16
                        sVal = .직원우편번호
                    Case 17
                        sVal = .직원주소
                    Case 18
                        sVal = .직원전자우편
                    Case 19
                        sVal = .직원은행코드
                    Case 20
                        sVal = .직원급여통장
                    Case 21
                        sVal = .직원비고
                    Case 22
                        sVal = .폐기여부
                    Case 23
                        sVal = .등록일자.ToString("u").Replace("Z", "")
                    Case 24
                        sVal = .등록자
                    Case 25
                        sVal = .최종수정일자.ToString("u").Replace("Z", "")
                    Case 26
                        sVal = .최종수정자
                    Case 27
                        sVal = CStr(.ID)
                End Select
                spread직원마스터.ActiveSheet.Cells(m_row, i).Text = sVal
            Next i
        End With
    End Sub
#End Region

#Region " 스프레드 행을 삭제한다 "
    ''' <summary>
    ''' Removes the active row and does nothing on an empty sheet. Any exception is shown through
    ''' disErrMsg.
    ''' </summary>
    Private Sub deleteRowSpread직원마스터()
        Try
            If spread직원마스터.ActiveSheet.RowCount <= 0 Then Exit Sub
            Dim m_row As Integer = spread직원마스터.ActiveSheet.ActiveRowIndex
            spread직원마스터.ActiveSheet.Rows.Remove(m_row, 1)
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region

#Region " 신규 레코드를 기록한다 "
    ''' <summary>
    ''' Saves edits to the current record as an update (갱신), then refreshes the active spread row.
    ''' </summary>
    Private Sub record기록()
        Dim sMsg As String
        Dim sAction As String
        Dim bTrans As Boolean = False
        Dim bRtn As Boolean = True
        Try
            getValueDialogItems(m_직원마스터)
            ' A failed check exits before the transaction starts and before m_bDoEvents is
            ' cleared, so nothing needs rolling back.
            If m_직원마스터.직원번호 = "" Then
                MsgBox("직원번호가 입력되지 않았습니다", MsgBoxStyle.Information)
                ed직원번호.Focus()
                Exit Sub
            End If
            If m_직원마스터.직원명 = "" Then
                MsgBox("직원명이 입력되지 않았습니다", MsgBoxStyle.Information)
                ed직원명.Focus()
                Exit Sub
            End If
            With m_직원마스터
                ' Only the modification stamp is set; the registration values from the dialog are
                ' kept.
                .최종수정일자 = Now
                .최종수정자 = g_작업환경.작업자아이디
            End With

            ' sMsg and sAction are assigned only under this flag, and the start, success and
            ' failure logs are written only under the same flag.
            If g_작업환경.b로그기록여부_등록 Then
                sAction = "자료 갱신"
                sMsg = "직원정보 갱신 [" & m_직원마스터.직원명 & "," & m_직원마스터.사용자아이디 & "]"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, sMsg & " 시작", sAction, "1", "", 0)
            End If

            ' Clearing m_bDoEvents makes the handlers guarded by it ignore events while the write
            ' runs. It is restored at ERROR_EXIT on every path past this point.
            m_bDoEvents = False
            ' bTrans marks an open transaction. It goes False right after a commit or a rollback,
            ' so each one happens at most once.
            DatabaseManager.beginTrans()
            bTrans = True
            bRtn = m_직원마스터.write직원마스터레코드(m_직원마스터, DatabaseManager.cls기록종류.갱신)
            ' A False result jumps past the Catch to ERROR_EXIT, where bTrans True and bRtn False
            ' trigger the rollback and the failure log.
            If Not bRtn Then GoTo ERROR_EXIT
            If bTrans Then DatabaseManager.commitTrans()
            bTrans = False
            ' The spread is updated only after the commit succeeds.
            updateRowSpread직원마스터(m_직원마스터)

            If g_작업환경.b로그기록여부_등록 Then
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, sMsg & " 성공", sAction, "1", "", 0)
            End If

        Catch ex As System.Exception
            ' On an exception the rollback happens here and bTrans is cleared, so ERROR_EXIT does
            ' not roll back again. The failure log is still written there.
            bRtn = False
            If bTrans Then DatabaseManager.rollbackTrans()
            bTrans = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
' The success path also falls through to here. With bRtn True, only m_bDoEvents is restored.
ERROR_EXIT:
        If bTrans And Not bRtn Then DatabaseManager.rollbackTrans()
        m_bDoEvents = True
        If Not bRtn And g_작업환경.b로그기록여부_등록 Then
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, sMsg & " 실패", sAction, "1", "", 0)
        End If
    End Sub
#End Region

#Region " 신규 레코드를 추가한다 "
    ''' <summary>
    ''' Inserts a new record, appends a spread row for it and resets the dialog for the next entry.
    ''' </summary>
    Private Sub record추가()
        Dim sMsg As String
        Dim sAction As String
        Dim bTrans As Boolean = False
        Dim bRtn As Boolean = True
        Try
            getValueDialogItems(m_직원마스터)
            If m_직원마스터.직원번호 = "" Then
                MsgBox("직원번호가 입력되지 않았습니다", MsgBoxStyle.Information)
                ed직원번호.Focus()
                Exit Sub
            End If
            If m_직원마스터.직원명 = "" Then
                MsgBox("직원명이 입력되지 않았습니다", MsgBoxStyle.Information)
                ed직원명.Focus()
                Exit Sub
            End If
            With m_직원마스터
                ' For a new record the registration and modification stamps are identical.
                .등록일자 = Now
                .등록자 = g_작업환경.작업자아이디
                .최종수정일자 = .등록일자
                .최종수정자 = .등록자
            End With

            If g_작업환경.b로그기록여부_등록 Then
                sAction = "자료 추가"
                sMsg = "직원정보 추가 [" & m_직원마스터.직원명 & "," & m_직원마스터.사용자아이디 & "]"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, sMsg & " 시작", sAction, "1", "", 0)
            End If

            m_bDoEvents = False
            DatabaseManager.beginTrans()
            bTrans = True
            ' The kind is passed as the string "추가", whereas record기록 passes
            ' DatabaseManager.cls기록종류.갱신.
            bRtn = m_직원마스터.write직원마스터레코드(m_직원마스터, "추가")
            If Not bRtn Then GoTo ERROR_EXIT
            If bTrans Then DatabaseManager.commitTrans()
            bTrans = False
            ' After the commit the dialog is cleared and the next number is filled in, so another
            ' employee can be entered straight away.
            appendRowSpread직원마스터(m_직원마스터)
            initDialogItems()
            get다음신규직원번호()
            ed사용자아이디.Focus()
            If g_작업환경.b로그기록여부_등록 Then
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, sMsg & " 성공", sAction, "1", "", 0)
            End If
        Catch ex As System.Exception
            bRtn = False
            If bTrans Then DatabaseManager.rollbackTrans()
            bTrans = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
ERROR_EXIT:
        If bTrans And Not bRtn Then DatabaseManager.rollbackTrans()
        m_bDoEvents = True
        If Not bRtn And g_작업환경.b로그기록여부_등록 Then
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, sMsg & " 실패", sAction, "1", "", 0)
        End If
    End Sub
#End Region

#Region " 신규 직원번호를 가져온다 "
    ''' <summary>
    ''' Builds the number from a year letter, a month letter and getMaxID직원마스터 formatted as "000".
    ''' The year letter is Chr(Now.Year - 1995 + 65), so an offset of 5 gives "F"; the month letter
    ''' is Chr(month + 64), so 1 gives "A" and 12 gives "L". With offset 5, month 3 and value 42,
    ''' the result is "FC042". "000" pads to three digits but does not truncate, so 1234 stays
    ''' "1234".
    ''' </summary>
    Private Function get신규직원번호() As String
        Dim nxKey As String
        nxKey = Format(m_직원마스터.getMaxID직원마스터(), "000")
        Dim tempKey As String = Chr(Now.Year - 1995 + 65)

        Return tempKey & Chr(Now.Month + 64) & nxKey
    End Function
#End Region

#Region " 다음 신규직원번호를 가져온다 "
    ''' <summary>
    ''' Overwrites whatever is in the employee number box.
    ''' </summary>
    Private Sub get다음신규직원번호()
        ed직원번호.Text = get신규직원번호()
    End Sub
#End Region

#Region " 추가 프로세스 "
    ''' <summary>
    ''' Switches the form into or out of add mode; bVal is the add button's new checked state.
    ''' </summary>
    Private Sub process추가(ByVal bVal As Boolean)
        ' The previous m_bDoEvents is saved and restored at PROC_EXIT. This way, setting the
        ' tools' Checked values below does not run the ToolClick handler again, because that
        ' handler exits while the flag is False.
        Dim bTemp As Boolean = m_bDoEvents
        Try
            m_bDoEvents = False
            ' When the add tool is disabled, the mode is left untouched.
            If Not ToolbarsManager.Tools("추가").SharedProps.Enabled Then GoTo PROC_EXIT
            ' The mode buttons and their popup menu items are kept mutually exclusive.
            CType(ToolbarsManager.Tools("추가"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = bVal
            CType(ToolbarsManager.Tools("수정"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            CType(ToolbarsManager.Tools("조회"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            pm조회.Checked = False
            pm추가.Checked = bVal
            pm수정.Checked = False

            pnlInputItem.Visible = bVal
            MainTabControl.Visible = bVal
            btnAppend.Enabled = True
            btnWrite.Enabled = False
            ed사용자아이디.Enabled = bVal
            ed사용자아이디.ReadOnly = Not bVal
            ed사용자암호.Enabled = True
            ed사용자암호.ReadOnly = False
            chk직원재직여부.Enabled = bVal
            ' The permission combo is enabled only for operators at security level 1 or lower.
            cb직원사용권한.Enabled = False
            If g_작업환경.작업자보안레벨 <= 1 Then
                cb직원사용권한.Enabled = True
            End If
            initDialogItems()
            get다음신규직원번호()
            ed사용자아이디.Focus()
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
PROC_EXIT:
        m_bDoEvents = bTemp
    End Sub
#End Region

#Region " 수정 프로세스 "
    ''' <summary>
    ''' Loads the active row into m_직원마스터 and the dialog, then enters edit mode. It refuses when the
    ''' record is the admin's and the operator is not the admin.
    ''' </summary>
    Private Sub process수정(ByVal bVal As Boolean)
        Dim bTemp As Boolean = m_bDoEvents
        Try
            m_bDoEvents = False
            If Not ToolbarsManager.Tools("수정").SharedProps.Enabled Then GoTo PROC_EXIT
            ' With no rows there is nothing to edit, and the mode stays as it was.
            If spread직원마스터.ActiveSheet.RowCount <= 0 Then GoTo PROC_EXIT
            Dim m_row As Integer = spread직원마스터.ActiveSheet.ActiveRowIndex
            getValueSpread직원마스터(m_row)
            setValueDialogItems(m_직원마스터)
            If m_직원마스터.사용자아이디 <> "" Then
                ' Both user IDs are lowercased before being compared with 관리자ID(), so a
                ' differently cased stored admin ID still blocks editing by other operators.
                If m_직원마스터.사용자아이디.ToLower = 관리자ID() AndAlso Not g_작업환경.작업자아이디.ToLower = 관리자ID() Then
                    MsgBox("수정할 수 없습니다", MsgBoxStyle.Information)
                    ' When refused, the dialog has already been filled but the toolbar state has
                    ' not been switched.
                    GoTo PROC_EXIT
                End If
            End If
            CType(ToolbarsManager.Tools("추가"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            CType(ToolbarsManager.Tools("수정"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = bVal
            CType(ToolbarsManager.Tools("조회"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            pm조회.Checked = False
            pm추가.Checked = False
            pm수정.Checked = bVal

            pnlInputItem.Visible = bVal
            MainTabControl.Visible = bVal
            btnAppend.Enabled = False
            btnWrite.Enabled = True
            ed사용자아이디.Enabled = False
            ' In edit mode, only the admin operator can edit the user ID field.
            If g_작업환경.작업자아이디 = 관리자ID() Then
                ed사용자아이디.Enabled = True
            End If
            ed사용자암호.Enabled = True
            cb직원사용권한.Enabled = False
            If g_작업환경.작업자보안레벨 <= 1 Then
                cb직원사용권한.Enabled = True
            End If
            ed직원명.Focus()
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
PROC_EXIT:
        m_bDoEvents = bTemp
    End Sub
#End Region

#Region " 조회 프로세스 "
    ''' <summary>
    ''' Shows the active row with editing turned off.
    ''' </summary>
    Private Sub process조회(ByVal bVal As Boolean)
        Dim bTemp As Boolean = m_bDoEvents
        Try
            m_bDoEvents = False
            If Not ToolbarsManager.Tools("조회").SharedProps.Enabled Then GoTo PROC_EXIT
            ' On an empty sheet the mode still switches, but the dialog keeps its current
            ' contents.
            If spread직원마스터.ActiveSheet.RowCount > 0 Then
                Dim m_row As Integer = spread직원마스터.ActiveSheet.ActiveRowIndex
                getValueSpread직원마스터(m_row)
                setValueDialogItems(m_직원마스터)
            End If
            CType(ToolbarsManager.Tools("추가"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            CType(ToolbarsManager.Tools("수정"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            CType(ToolbarsManager.Tools("조회"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = bVal
            pm조회.Checked = bVal
            pm추가.Checked = False
            pm수정.Checked = False

            pnlInputItem.Visible = bVal
            MainTabControl.Visible = bVal
            ' In view mode both save buttons are disabled, along with the user ID, password and
            ' permission controls.
            btnAppend.Enabled = False
            btnWrite.Enabled = False
            ed사용자아이디.Enabled = False
            ed사용자암호.Enabled = False
            cb직원사용권한.Enabled = False
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
PROC_EXIT:
        m_bDoEvents = bTemp
    End Sub
#End Region

End Class
