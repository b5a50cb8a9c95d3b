' Lists vouchers in a grid, fills the detail controls from one voucher object, and runs the
' toolbar actions for the voucher on the selected row: opening the voucher dialog to edit or view
' it, discarding it, opening its previous version, showing its properties, re-running the search,
' and printing an estimate or a trade statement. The shared field m_전표 links these actions.
' getValuespread전표리스트 loads it from a grid row, and the action methods read it, or repoint it and
' then restore it. Most actions first check that their toolbar tool is enabled and that the grid
' has rows. initForms must run first, because it loads the saved settings, the permissions and the
' staff list before the grid and the dialog items are set up.
Option Explicit On

Imports TALBENEX.DatabaseManager

Partial Public Class EstimateManagementForm
    Inherits System.Windows.Forms.Form


#Region "화면ID"

#End Region


#Region "화면구성요소 메소드 - 설정/해제"

    ''' <summary>
    ''' Position and size are saved only in the Normal state, so minimized or maximized bounds never
    ''' overwrite them; every value is saved as a string under this screen's folder, and each
    ''' checkbox is saved as "True" or "False".
    ''' </summary>
    Private Sub setConfig()

        If WindowState = FormWindowState.Normal Then
            Call cls환경설정.setConfigString폴더별("Left", CStr(Me.Left), cls공통.getScrId(ScreenId))
            Call cls환경설정.setConfigString폴더별("Top", CStr(Me.Top), cls공통.getScrId(ScreenId))
            Call cls환경설정.setConfigString폴더별("Width", CStr(Me.Width), cls공통.getScrId(ScreenId))
            Call cls환경설정.setConfigString폴더별("Height", CStr(Me.Height), cls공통.getScrId(ScreenId))
        End If

        Call cls환경설정.setConfigString폴더별("매출손익표시", CStr(chk매출손익.Checked), cls공통.getScrId(ScreenId))
        Call cls환경설정.setConfigString폴더별("툴팁표시", CStr(chkToolTip.Checked), cls공통.getScrId(ScreenId))
    End Sub

    ''' <summary>
    ''' Both search panels take the same colour from g_작업환경.
    ''' </summary>
    Private Sub set배경색상()
        Me.BackColor = g_작업환경.윈도우_배경색상

        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        pnl고급검색.BackColor = g_작업환경.검색조건_배경색상
    End Sub

#End Region

#Region "폼 초기화 메소드"

    ''' <summary>
    ''' getConfig runs before the authority, tooltip and colour setup, so the saved settings are
    ''' loaded before the controls are configured.
    ''' </summary>
    Private Sub initFirst()

        '화면제목 설정
        cls공통.set윈도우제목(Me, ScreenId)
        Call getConfig()

        Call setAuthority()
        Call setToolTips()

        Call set배경색상()

        ' A blank first item is added before the staff names, so the combo can be left without a
        ' staff member.
        Call Me.cb영업담당자.Items.Clear()
        Call Me.cb영업담당자.Items.Add("")
        Call cls직원마스터.load직원목록(ScreenId, Me.cb영업담당자)


    End Sub

    ''' <summary>
    ''' 화면을 초기화합니다.
    ''' </summary>
    Public Function initForms() As Boolean
        ' b is never changed, so the result is True whenever the called setup methods return
        ' without throwing.
        Dim b As Boolean = True

        Call initFirst()

        Call initspread전표리스트()
        Call initDialogItems()

        Return b

    End Function

    ''' <summary>
    ''' Copies one voucher into the detail controls and sets the tool states that depend on it, such
    ''' as the previous-voucher tool and the discard tool.
    ''' </summary>
    Public Sub setValueDialogItems(ByVal 전표 As cls전표)

        ' Year 1 is the default Date value, so a voucher without a date shows today's date instead
        ' of 0001-01-01.
        If 전표.거래일자.Year <> 1 Then
            dt견적일자.Value = 전표.거래일자
        Else
            dt견적일자.Value = Date.Now
        End If
        ed전표번호.Text = CStr(전표.전표번호)
        ' A missing type name is looked up from the type code and written back into the passed
        ' voucher object, not only into the control.
        If 전표.전표종류명 = "" Then
            전표.전표종류명 = cls전표.get전표종류명(전표.전표종류)
        End If
        ucb전표종류.Text = 전표.전표종류명
        ucb전표종류.Value = 전표.전표종류
        ' The customer combo text is name and code joined by "=", so name "ABC" with code "C001"
        ' gives "ABC=C001".
        cb거래처.Text = 전표.거래처명 & "=" & 전표.거래처코드

        ed적요.Text = 전표.적요
        ed비고.Text = 전표.비고
        ed전달사항.Text = 전표.내부전달사항

        ed계정과목.Text = 전표.계정코드

        ed고객담당자.Text = 전표.고객담당자

        ed공급가액.Text = cls작업환경.format_internal(전표.공급가액)
        ed부가세.Text = cls작업환경.format_internal(전표.부가세)
        ed부가세율.Text = cls작업환경.format_internal(전표.부가세율)
        ed합계금액.Text = cls작업환경.format_internal(전표.합계금액)

        ed계좌번호.Text = 전표.계좌번호
        ed카드번호.Text = 전표.카드번호
        ed어음번호.Text = 전표.어음번호

        ' Disabled first, then enabled only when a previous voucher number exists, so a voucher
        ' without a previous version leaves the tool off.
        pm수정전전표조회.Enabled = False
        ToolbarsManager.Tools("수정전전표").SharedProps.Enabled = False
        If 전표.이전전표번호 <> 0 Then
            pm수정전전표조회.Enabled = True
            ToolbarsManager.Tools("수정전전표").SharedProps.Enabled = True
        End If

        ' The popup menu item is enabled regardless of permission; only the toolbar tool follows
        ' have폐기권한.
        pm전표폐기.Enabled = True
        If Me.m_사용권한.have폐기권한 Then
            ToolbarsManager.Tools("폐기").SharedProps.Enabled = True
        Else
            ToolbarsManager.Tools("폐기").SharedProps.Enabled = False
        End If

        chk폐기여부.Checked = False
        ' A voucher already marked "Y" turns off both discard entries, even for a user with
        ' permission.
        If 전표.폐기여부 = "Y" Then
            pm전표폐기.Enabled = False
            ToolbarsManager.Tools("폐기").SharedProps.Enabled = False
            chk폐기여부.Checked = True
        End If

        ' AndAlso keeps Visible from being read on a dialog that was never created; an open
        ' properties dialog is refreshed so it follows the selection.
        If Not Dialog.Dialog2101 Is Nothing AndAlso Dialog.Dialog2101.Visible Then
            Call process속성조회()
        End If

    End Sub

#End Region

#Region "화면도구바 메소드 - 전표, 조회, 수정전 조회, 옮김, 폐기, 견적서, 명세서, 속성조회"

    ''' <summary>
    ''' Records the last voucher type and a status text, then opens a voucher dialog only for the
    ''' 견적서 type; for any other type only the status is updated.
    ''' </summary>
    Private Sub process전표(ByVal str전표종류 As String, ByVal str작업종류 As String)
        Call cls환경설정.set최종작업전표종류(str전표종류)

        Call cls작업상태.update작업상태(ScreenId, "[" & str전표종류 & "]전표 " & str작업종류)

        Select Case str전표종류
            Case cls전표종류.견적서
                Dim dlg1102 As New PurchaseSalesVoucherForm()
                With dlg1102
                    ' The dialog is centred horizontally and its bottom edge is aligned with this
                    ' form's: with Top 100, Height 600 and a dialog height of 400, Top becomes 300
                    ' and both bottoms sit at 700.
                    .Left = Me.Left + (Me.Width - .Width) / 2
                    .Top = Me.Top + (Me.Height - .Height)
                End With
                dlg1102.Text = "1102-매입/매출전표 " & str작업종류
                Select Case str작업종류
                    ' Adding starts from the date picker with number 0; every other work type
                    ' reopens the voucher held in m_전표.
                    Case cls작업종류.추가
                        dlg1102.m_거래일자 = Me.dt거래일자.Value.Date
                        dlg1102.m_전표번호 = 0
                    Case Else
                        dlg1102.m_거래일자 = Me.m_전표.거래일자
                        dlg1102.m_전표번호 = Me.m_전표.전표번호
                End Select
                dlg1102.m_str전표종류 = str전표종류
                dlg1102.m_str작업종류 = str작업종류
                dlg1102.m_strCallerID = cls공통.getScrId(ScreenId)

                ' A form just created with New is not yet visible, so this takes the Show branch.
                If dlg1102.Visible = False Then
                    dlg1102.Show()
                Else
                    dlg1102.BringToFront()
                    dlg1102.initForms()
                    dlg1102.Focus()
                End If
                dlg1102.Activate()
                ' Keeps a reference to the most recently opened voucher dialog.
                Me.m_dlg1102_last = dlg1102
        End Select

    End Sub

    ''' <summary>
    ''' Uses m_전표 as it already stands without re-reading the active row, unlike the discard and
    ''' print actions.
    ''' </summary>
    Private Sub process수정()
        Try
            '수정 버튼 사용가능여부 검사
            If Me.ToolbarsManager.Tools("수정").SharedProps.Enabled = False Then Exit Sub
            '//전표가 선택된 상태인가 검사
            If spread전표리스트.ActiveSheet.RowCount <= 0 Then Exit Sub

            '//폐기된 자료 검사
            If m_전표.폐기여부 = "Y" Then
                ' Discarded vouchers cannot be edited, though process조회 still lets them be viewed.
                MsgBox("폐기된 자료입니다.", MsgBoxStyle.Information)
                Exit Sub
            End If

            '//수정 실행
            Call process전표(m_전표.전표종류, DatabaseManager.cls작업종류.수정)

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Performs the same checks as process수정 except the discard check, so discarded vouchers can
    ''' still be viewed.
    ''' </summary>
    Private Sub process조회()
        Try
            '조회 버튼 사용가능여부 검사
            If Me.ToolbarsManager.Tools("조회").SharedProps.Enabled = False Then Exit Sub
            '//전표가 선택된 상태인가 검사
            If spread전표리스트.ActiveSheet.RowCount <= 0 Then Exit Sub

            Call process전표(m_전표.전표종류, DatabaseManager.cls작업종류.조회)

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process옮김()
        MsgBox("지원되지 않는 기능입니다.")
    End Sub

    ''' <summary>
    ''' Discards the selected voucher and, for a "$BP" customer that has a partner voucher number,
    ''' the partner branch's voucher, all inside one transaction, and removes the grid row only
    ''' after a commit.
    ''' </summary>
    Private Sub process폐기()

        '//폐기할 견적서의 전표행번호
        Dim row현재전표 As Integer

        Dim str타사업장DB As String = ""

        ' True while the transaction is open; the Catch block rolls back only when it is set, and
        ' it is reset after the commit so a later error does not roll back committed work.
        Dim b계산서대장삭제 As Boolean = False
        ' Used only to delete invoice ledger rows for a partner 매입 or 매출 voucher.
        Dim dba As New cls계산서발행대장("")

        Dim rowCnt As Integer
        Dim str거래처코드 As String
        Dim m_폐기전표 As cls전표

        Try
            '버튼사용가능 검사
            If Me.ToolbarsManager.Tools("폐기").SharedProps.Enabled = False Then Exit Sub
            '//전표가 선택된 상태인가 검사
            If spread전표리스트.ActiveSheet.RowCount <= 0 Then Exit Sub

            '//선택된 행 번호 구하기
            row현재전표 = Me.spread전표리스트.ActiveSheet.ActiveRowIndex
            '//선택된 행에서 전표정보 구하기
            Call getValuespread전표리스트(row현재전표)

            '//폐기된 자료 검사
            If m_전표.폐기여부 = "Y" Then
                MsgBox("이미 폐기된 자료입니다.", MsgBoxStyle.Information)
                Exit Sub
            End If

            '폐기시 경고 - 복원 안됨
            If MsgBox("전표를 폐기하면 폐기된 전표는 복원할 수 없습니다. 그러나 조회는 가능합니다." & vbCrLf & " 폐기하겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then Exit Sub

            Me.Cursor = Cursors.WaitCursor

            beginTrans()
            b계산서대장삭제 = True

            ' Cleared because the partner branch sets these on the same m_전표 object, and the local
            ' delete must not reuse another database's names.
            Me.m_전표.DB명 = ""
            Me.m_전표.DB소유자 = ""

            ' On a failed delete this rolls back and jumps to endsub, which skips the commit, the
            ' row removal and the rest of this method.
            If Me.m_전표.delete전표(ScreenId, False) = False Then
                rollbackTrans()
                b계산서대장삭제 = False
                GoTo endsub
            End If

            ' Snapshot of the local voucher, taken before m_전표 is repointed at the partner record;
            ' it is copied back afterwards.
            m_폐기전표 = New cls전표("")

            Call m_전표.copyTo(m_폐기전표)

            '########################################
            '//타 사업장 전표 조회
            rowCnt = Me.m_전표.거래처코드.Length
            str거래처코드 = ""
            If rowCnt < 3 Then
            Else
                str거래처코드 = Me.m_전표.거래처코드.Substring(0, 3)
            End If
            If str거래처코드 = "$BP" And Me.m_전표.타사업장전표번호 <> 0 Then
                Me.m_타사업장.사업장코드 = Me.m_전표.거래처코드
                ' Replace removes every "$", not only the leading one.
                Me.m_타사업장.사업장코드 = Me.m_타사업장.사업장코드.Replace("$", "")
                Call Me.m_타사업장.read레코드(Me.m_타사업장.사업장코드)
                If Me.m_타사업장.DB명 <> "" Then
                    str타사업장DB = Me.m_타사업장.DB명
                    If Me.m_타사업장.DB소유자명 <> "" Then
                        str타사업장DB = str타사업장DB & "." & Me.m_타사업장.DB소유자명
                    End If
                    str타사업장DB = str타사업장DB & "."
                End If

                ' The partner's database, owner and number are set even when no database name was
                ' found.
                Me.m_전표.DB명 = Me.m_타사업장.DB명
                Me.m_전표.DB소유자 = Me.m_타사업장.DB소유자명
                Me.m_전표.전표번호 = Me.m_전표.타사업장전표번호

                '//타사업장의 매출전표 조회
                If Me.m_전표.read레코드 Then
                    ' For the 매입 and 매출 types, a successful partner delete also removes that
                    ' branch's invoice ledger rows by date and voucher number.
                    If Me.m_전표.delete전표(ScreenId, False) = True Then
                        Select Case Me.m_전표.전표종류
                            Case cls전표종류.매입, cls전표종류.매출
                                dba.DB명 = Me.m_전표.DB명
                                dba.DB소유자 = Me.m_전표.DB소유자
                                Call dba.delete레코드BY전표번호(Me.m_전표.거래일자, Me.m_전표.전표번호)
                        End Select
                    Else
                        ' A partner voucher that is not deleted rolls this branch's delete back too,
                        ' and the row stays.
                        m_폐기전표.copyTo(Me.m_전표)
                        rollbackTrans()
                        b계산서대장삭제 = False
                        GoTo endsub
                    End If
                End If

                ' Restores the local voucher so the grid and later actions see this branch's
                ' voucher again.
                m_폐기전표.copyTo(Me.m_전표)
                '########################################
            End If
            If b계산서대장삭제 = True Then
                commitTrans()
            End If

            b계산서대장삭제 = False

            ' The row index was taken before the delete, so the row that was active then is the
            ' one removed.
            Me.spread전표리스트.ActiveSheet.RemoveRows(row현재전표, 1)

        Catch ex As Exception
            If b계산서대장삭제 = True Then
                b계산서대장삭제 = False
                rollbackTrans()
            End If
            '//선택된 행에서 전표정보 구하기
            Call getValuespread전표리스트(row현재전표)
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", "오류가 발생되어 견적서를 폐기하지 못하였습니다." & vbCrLf & "자세한 오류 내용:" & vbCrLf & ex.ToString, 0)
        End Try

' Reached both by the rollback jumps and by normal completion; the early Exit Sub checks leave
' before the wait cursor is set, so they skip it.
endsub:
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Temporarily switches m_전표 to the previous version's date, number and type, opens it in view
    ''' mode, then copies the saved values back; the swap must come before process전표, because the
    ''' dialog reads m_전표 while it is being set up.
    ''' </summary>
    Private Sub process수정전전표조회()

        Dim sotrage전표 As New cls전표("")

        Try
            ' The "조회" tool gates this action, not the "수정전전표" tool.
            If Me.ToolbarsManager.Tools("조회").SharedProps.Enabled = False Then Exit Sub

            Call Me.m_전표.copy전표번호To(sotrage전표)

            If Me.m_전표.이전전표번호 = 0 Then Exit Sub

            With Me.m_전표
                .거래일자 = .이전거래일자
                .전표번호 = .이전전표번호
                .전표종류 = .이전전표종류
            End With

            Call process전표(m_전표.전표종류, DatabaseManager.cls작업종류.조회)

            sotrage전표.copy전표번호To(Me.m_전표)

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try


    End Sub

    '#### 전표속성조회 - 전표번호, 거래처명, 전표종류, 이전전표정보, 관련전표정보, 폐기정보, 등록정보, 수정정보를 보여줌 ####
    Private Sub process속성조회()
        ' Pushes the fields of m_전표 into the shared properties dialog, shows the dialog only if it
        ' is hidden, and then asks it to redraw; setValueDialogItems calls this so an open dialog
        ' follows the selection.
        Try

            ' If the dialog cannot be obtained, nothing is shown.
            If Dialog.EnsureDialog2101 = False Then Exit Sub

            With Me.m_전표
                Dialog.Dialog2101.m_거래일자 = .거래일자
                Dialog.Dialog2101.m_전표번호 = .전표번호
                Dialog.Dialog2101.m_전표종류 = .전표종류

                Dialog.Dialog2101.m_거래처명 = .거래처명
                Dialog.Dialog2101.m_거래처코드 = .거래처코드

                Dialog.Dialog2101.m_등록일자 = .등록일자
                Dialog.Dialog2101.m_등록자 = .등록자

                Dialog.Dialog2101.m_수정일자 = .최종수정일자
                Dialog.Dialog2101.m_수정자 = .최종수정자

                Dialog.Dialog2101.m_이전거래일자 = .이전거래일자
                Dialog.Dialog2101.m_이전전표번호 = .이전전표번호
                Dialog.Dialog2101.m_이전전표종류 = .이전전표종류

                Dialog.Dialog2101.m_관련일자 = .관련일자
                Dialog.Dialog2101.m_관련전표번호 = .관련전표번호
                Dialog.Dialog2101.m_관련전표종류 = .관련전표종류

                Dialog.Dialog2101.m_폐기여부 = .폐기여부
                Dialog.Dialog2101.m_폐기일자 = .폐기일자
                Dialog.Dialog2101.m_폐기자 = .폐기자

                Dialog.Dialog2101.m_비고 = .비고
                Dialog.Dialog2101.m_적요 = .적요

                If Dialog.Dialog2101.Visible = False Then
                    Dialog.Dialog2101.Show()
                End If
                Call Dialog.Dialog2101.속성표시()
            End With

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub check검색어()
        If cls공통.한글문자포함(Trim(sed검색어.Text)) = False Then
        End If
    End Sub

#End Region

    ''' <summary>
    ''' 자료를 검색하여 spread전표리스트에 표시합니다.
    ''' </summary>
    Private Function process검색() As Boolean
        ' Returns False only when an exception is caught; an empty result still counts as success.
        Dim b성공여부 As Boolean = True
        '//선택행 유지 해주려면, 행번호 따로 기억 해야 한다.
        Dim row As Integer = spread전표리스트.ActiveSheet.ActiveRowIndex
        If spread전표리스트.ActiveSheet.RowCount <= 0 Then
            row = -1
        End If

        Try
            ' Resetting this start time counts the search as user activity for the screen saver.
            g_작업환경.화면보호기_시작시간 = Date.Now
            Me.Cursor = Cursors.WaitCursor

            Call check검색어()

            Call displaySpread전표리스트()

            With Me.spread전표리스트.ActiveSheet
                If .RowCount > 0 Then
                    Me.spread전표리스트.Focus()
                    ' Keeps the same row index when it still fits, otherwise selects the last row:
                    ' row 5 with a new result of 3 rows becomes row 2.
                    If row >= 0 And row < .RowCount Then
                        .ActiveRowIndex = row
                    Else
                        .ActiveRowIndex = (.RowCount - 1)
                    End If
                    Call display전표(.ActiveRowIndex)
                End If
            End With

        Catch ex As Exception
            b성공여부 = False
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
        Return b성공여부
    End Function

#Region " 명세서, 견적서 "

    ''' <summary>
    ''' Returns True only when the product grid has rows and no column-8 value is above zero; an
    ''' empty grid gives False, quantities of -1 and -2 give True, and a single 3 gives False.
    ''' </summary>
    Private Function 상품환출전표검사() As Boolean
        Dim i As Integer

        With Me.spread상품리스트.Sheets(0)
            If .RowCount <= 0 Then
                Return False
            End If

            For i = 0 To .RowCount - 1
                If cls공통.checknull(.Cells(i, 8).Text, "D") > 0 Then
                    Return False
                End If
            Next

        End With

        Return True

    End Function

    ''' <summary>
    ''' Prints the estimate for the selected row: it re-reads the voucher, accepts only the 견적서
    ''' type, and leaves silently when the customer record cannot be loaded.
    ''' </summary>
    Private Sub process견적서()
        If Not Me.ToolbarsManager.Tools("견적서").SharedProps.Enabled Then Exit Sub
        '//전표가 선택된 상태인가 검사
        If Me.spread전표리스트.ActiveSheet.RowCount <= 0 Then Exit Sub

        Try

            '선택된 전표의 주요정보 구하기
            Dim row전표 As Integer = Me.spread전표리스트.ActiveSheet.ActiveRowIndex
            Call getValuespread전표리스트(row전표)

            With m_전표

                Select Case .전표종류
                    Case cls전표종류.견적서
                    Case Else
                        MsgBox("견적서가 아닙니다.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                        Exit Sub
                End Select

                Dim m_거래처 As New cls거래처마스터("")
                If Not m_거래처.get레코드(.거래처코드) Then Exit Sub
                Call m_거래처.외상잔액.get현잔액(.거래처코드)

                Try
                    ' Any previous print dialog is disposed before a new one is created, and
                    ' disposal errors are ignored.
                    If _dialog1103 Is Nothing = False Then Call _dialog1103.Dispose()
                Catch ex As Exception
                End Try
                _dialog1103 = New EstimatePrintForm
                With _dialog1103
                    Call .set전표번호(m_전표.거래일자, m_전표.전표번호)
                    Call .initMe()
                    ' Column 0 of the active row is updated only when the print dialog reports no
                    ' error and get출력여부 is true; a trimmed, case-insensitive "Y" writes "True",
                    ' and any other value writes "False".
                    If .m_b오류발생 = False Then
                        If m_전표.get출력여부 Then
                            With Me.spread전표리스트.ActiveSheet
                                Dim str출력여부 As String = "False"
                                If Trim(m_전표.명세서출력여부).ToUpper = "Y" Then
                                    str출력여부 = "True"
                                End If
                                .SetFormula(.ActiveRowIndex, 0, str출력여부)
                            End With
                        End If
                    End If
                End With
            End With

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a trade statement from the selected voucher and its customer record and sends it to
    ''' the named printer; return-type vouchers also need the environment flag and non-positive
    ''' product quantities.
    ''' </summary>
    Private Sub process명세서(ByVal str프린터명 As String)
        Dim 거래명세서 As cls거래명세서

        '버튼사용가능 검사
        If Not Me.ToolbarsManager.Tools("명세서").SharedProps.Enabled Then Exit Sub
        '//전표가 선택된 상태인가 검사
        If Me.spread전표리스트.ActiveSheet.RowCount <= 0 Then Exit Sub

        Try

            '선택된 전표의 주요정보 구하기
            Dim row전표 As Integer = Me.spread전표리스트.ActiveSheet.ActiveRowIndex
            Call getValuespread전표리스트(row전표)

            With m_전표

                Select Case .전표종류
                    Case cls전표종류.매출, cls전표종류.사업장출고, cls전표종류.사업장입고
                        '그대로 진행
                    Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁
                        If Not g_작업환경.거래명세서_b환출전표출력여부 Then
                            MsgBox("환출전표의 거래명세서는 출력하지 않음으로 설정되어 있습니다." & vbCrLf & _
                                   "[환경설정]->[공용환경]의 [거래명세서_환출전표출력여부] 변수를" & vbCrLf & _
                                   "확인하신 후 다시 시도하여 주십시오.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                            Exit Sub
                        End If
                        ' Checks the product grid as it currently stands, not rows loaded from the
                        ' database.
                        If Not 상품환출전표검사() Then
                            MsgBox("환출전표에 대한 거래명세서를 출력하려고 합니다." & vbCrLf & _
                                    "그러나 환출전표에 포함된 모든 상품수량은 -수량 이어야합니다." & vbCrLf & _
                                    "확인하신 후 다시 시도하여주십시오.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                            Exit Sub
                        End If
                    Case Else
                        MsgBox("거래명세서를 출력할 수 없는 거래입니다.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                        Exit Sub
                End Select

                Dim m_거래처 As New cls거래처마스터("")
                If Not m_거래처.get레코드(.거래처코드) Then Exit Sub
                Call m_거래처.외상잔액.get현잔액(.거래처코드)

                거래명세서 = New cls거래명세서
                With 거래명세서
                    .거래처코드 = m_전표.거래처코드
                    '/사업자등록번호 20080412
                    .사업자번호 = m_거래처.사업자번호
                    '/상호 
                    .상호 = Trim(m_거래처.상호)
                    '/거래명
                    .거래처명 = Trim(m_전표.거래처명)
                    ' An empty voucher customer name falls back to the trade name from the
                    ' customer record.
                    If .거래처명 = "" And .상호 <> "" Then
                        .거래처명 = .상호
                    End If

                    '/대표자 20080412
                    .대표자 = m_거래처.대표자명

                    '/전화
                    .전화 = m_거래처.전화
                    '/긴급전화 
                    .긴급전화 = m_거래처.긴급전화
                    '/담당자명 
                    .담당자명 = m_거래처.담당자명
                    '/담당자전화 
                    .담당자전화 = m_거래처.담당자내선번호
                    '/담당자긴급전화
                    .담당자긴급전화 = m_거래처.담당자긴급전화
                    '/영업담당자 
                    .영업담당자 = m_거래처.고객담당자
                    '/팩스
                    .팩스 = m_거래처.팩스
                    '/주소
                    .주소 = Trim(m_거래처.주소)
                    '/공백이면 사업장주소로 대체
                    If .주소 = "" And Trim(m_거래처.사업장주소) <> "" Then
                        .주소 = Trim(m_거래처.사업장주소)
                    End If

                    .합계금액 = m_전표.합계금액
                    .b부가세포함 = False
                    ' Any nonzero VAT, including a negative one, marks the total as VAT-inclusive.
                    If m_전표.부가세 <> 0 Then .b부가세포함 = True

                    .외상금액 = m_전표.외상금액
                    .현금금액 = m_전표.현금금액

                    '20131114 매출전표형 추가개발
                    .은행금액 = m_전표.은행금액
                    '20140317 매출전표형 추가개발
                    .카드금액 = m_전표.카드금액
                    .어음금액 = m_전표.어음금액

                    .운반비 = m_전표.운반비
                    .수리비 = 0
                    If m_전표.전표종류 = cls전표종류.AS출고 Then
                        .수리비 = m_전표.카드수수료
                    End If

                    ' Freight is added to the printed total: a total of 110000 with freight of
                    ' 5000 prints as 115000.
                    If .운반비 <> 0 Then
                        .합계금액 += .운반비
                    End If

                    '외상잔액
                    .외상잔액 = m_거래처.외상잔액.외상매출차변 - m_거래처.외상잔액.외상매출대변 _
                                    - (m_거래처.외상잔액.외상매입대변 - m_거래처.외상잔액.외상매입차변)

                    .결제일자 = m_거래처.여신한도.결제일자
                    .약정결제일 = m_거래처.여신한도.약정결제일

                    ' Asks for the last "/"-separated segment of 비고: for "A/B/123" the index
                    ' passed is 2, and a remark with no "/" gives index 0.
                    .주문번호 = cls공통.getSplitValue(m_전표.비고, "/", UBound(m_전표.비고.Split("/"c)))

                    ' The date text follows the current culture's short date format.
                    .거래일자 = m_전표.거래일자.ToShortDateString

                    .전표번호 = CStr(m_전표.전표번호)
                    .전표종류 = m_전표.전표종류
                    .b카드매출 = False
                    If m_전표.카드금액 <> 0 Then .b카드매출 = True
                    .카드명 = m_전표.카드명
                    .b계좌입금 = False
                    If m_전표.은행금액 <> 0 Then .b계좌입금 = True
                    .은행명 = m_전표.은행명
                    .계좌번호 = m_전표.계좌번호
                    .어음번호 = m_전표.어음번호

                    .상단_주석 = g_작업환경.거래명세서_상단_주석
                    .영업담당자_전자우편 = g_작업환경.고객담당자_전자우편
                    .하단_주석1 = g_작업환경.거래명세서_하단_주석1
                    .하단_주석2 = g_작업환경.거래명세서_하단_주석2

                    .내부전달사항 = m_전표.내부전달사항

                End With

                Try
                    ' Performs the same dispose-and-recreate step as the estimate print dialog,
                    ' with disposal errors ignored.
                    If _dialog2105 Is Nothing = False Then Call _dialog2105.Dispose()
                Catch ex As Exception
                End Try
                _dialog2105 = New TradeStatementPrintForm
                With _dialog2105
                    Call .set프린터명(str프린터명)
                    Call .set거래명세서(거래명세서)
                    Call .initMe()
                    If .m_b오류발생 = False Then
                        If m_전표.get출력여부 Then
                            With Me.spread전표리스트.ActiveSheet
                                Dim str출력여부 As String = "False"
                                If Trim(m_전표.명세서출력여부).ToUpper = "Y" Then
                                    str출력여부 = "True"
                                End If
                                .SetFormula(.ActiveRowIndex, 0, str출력여부)
                            End With
                        End If
                    End If
                End With
            End With

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

#End Region

End Class
