' Moves one client master record and its credit-limit record between the form controls, the spread
' grid and the database, and switches the form between add, edit and view modes.
' setValueDialogItems fills the controls from the two record objects, and getValueDialogItems goes
' the other way. do추가 and do기록 first call getValueDialogItems, then check the code and name, then
' write the master row, opening balances and credit terms in one transaction. After a commit, the
' grid row is inserted or refreshed from the same object. process추가, process수정 and process조회 set
' which controls are editable and which of btnAppend and btnWrite is enabled, and process기록 uses
' that to choose between adding and updating.
Imports System.Runtime.InteropServices
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports TALBENEX.cls작업환경
Imports TALBENEX.Common
Imports TALBENEX.DatabaseManager


Partial Public Class ClientMasterForm
    Inherits System.Windows.Forms.Form

#Region " CONTROL EVENT PROCEDURE "
    Private Sub setValueDialogItems(ByVal 거래처마스터 As cls거래처마스터, ByVal 거래처여신한도 As cls거래처여신한도)
        Dim i As Integer

        '거래처구분 SETTING
        For i = 0 To cb거래처구분.Items.Count - 1
            ' Each item is selected in turn and its text is split on '='. The part after the first
            ' '=' is compared with the record's 거래처구분, so an item "A=01" matches the value "01".
            ' Items without '=' give a single part and are skipped.
            cb거래처구분.SelectedIndex = i

            Dim buf() As String = cb거래처구분.Text.Split("="c)
            If UBound(buf) >= 1 Then
                If buf(1) = 거래처마스터.거래처구분 Then
                    Exit For
                End If
            End If
        Next
        ' If the loop runs to the end without Exit For, i equals Items.Count and nothing matched.
        ' For example, with 3 items and no match, i ends at 3. The last item is then still
        ' selected, but its text is cleared.
        If i = cb거래처구분.Items.Count Then
            cb거래처구분.Text = ""
        End If

        '거래처코드
        ed거래처코드.Text = 거래처마스터.거래처코드

        '거래처상호
        ed거래처명.Text = 거래처마스터.거래처명

        '주민등록번호
        ed주민등록번호.Text = 거래처마스터.주민등록번호

        '전화
        ed전화.Text = 거래처마스터.전화


        '긴급전화
        ed긴급전화.Text = 거래처마스터.긴급전화

        '팩스
        ed팩스.Text = 거래처마스터.팩스

        '우편번호
        ed우편번호.Text = 거래처마스터.우편번호

        '주소
        ed주소.Text = 거래처마스터.주소

        '상가명/동
        ed상가명_동.Text = 거래처마스터.상가명_동

        '전자우편
        ed전자우편.Text = 거래처마스터.전자우편

        '사용자아이디
        ed사용자아이디.Text = 거래처마스터.사용자아이디

        '사용자암호
        ed사용자암호.Text = 거래처마스터.사용자암호

        '암호힌트1
        ed암호힌트1.Text = 거래처마스터.암호힌트1

        '암호힌트2
        ed암호힌트2.Text = 거래처마스터.암호힌트2


        '메일수신여부
        If Trim(거래처마스터.메일수신여부.ToUpper()) = "Y" Then
            chk메일수신여부.Checked = True

        Else
            chk메일수신여부.Checked = False
        End If

        '적립포인트
        ed적립포인트.Text = cls작업환경.format_internal(거래처마스터.적립포인트)

        '고객등급
        cb고객등급.Text = 거래처마스터.고객등급
        ' The stored date is copied into the picker only when its date part lies between the
        ' picker's MinDate and MaxDate. Any value outside that range shows the current date
        ' instead.
        If 거래처마스터.고객등급유효시작일자.Date >= dt고객등급유효시작일자.MinDate Then
            If 거래처마스터.고객등급유효시작일자.Date <= dt고객등급유효시작일자.MaxDate Then
                dt고객등급유효시작일자.Value = 거래처마스터.고객등급유효시작일자

            Else
                dt고객등급유효시작일자.Value = Date.Now()
            End If

        Else
            dt고객등급유효시작일자.Value = Date.Now()
        End If
        ' The end date uses the same range guard, with the current date as the fallback.
        If 거래처마스터.고객등급유효종료일자.Date >= dt고객등급유효종료일자.MinDate Then
            If 거래처마스터.고객등급유효종료일자.Date <= dt고객등급유효종료일자.MaxDate Then
                dt고객등급유효종료일자.Value = 거래처마스터.고객등급유효종료일자

            Else
                dt고객등급유효종료일자.Value = Date.Now()
            End If

        Else
            dt고객등급유효종료일자.Value = Date.Now()
        End If


        '상태
        cb상태.Text = 거래처마스터.상태

        '탈퇴일자
        If Trim(거래처마스터.상태.ToUpper()) = g_작업환경.거래처상태_활성.ToUpper Then
            ' A client whose trimmed, upper-cased status equals the configured active status shows
            ' no withdrawal date.
            ed탈퇴일자.Text = ""

        Else
            ' Format "u" yields "yyyy-MM-dd HH:mm:ssZ". Removing the Z leaves the same clock time
            ' as a plain timestamp, without converting it.
            ed탈퇴일자.Text = 거래처마스터.탈퇴일자.ToString("u").Replace("Z", "")

        End If

        '폐기여부
        If Trim(거래처마스터.폐기여부.ToUpper()) = "Y" Then
            chk폐기여부.Checked = True

        Else
            chk폐기여부.Checked = False
        End If


        '기초외상매입금액
        ed기초외상매입금액.Text = cls작업환경.format_internal(거래처마스터.기초잔액.외상매입대변)


        '기초외상매출금액
        ed기초외상매출금액.Text = cls작업환경.format_internal(거래처마스터.기초잔액.외상매출차변)

        '기초카드외상매출금액
        ed기초카드외상매출금액.Text = cls작업환경.format_internal(거래처마스터.기초잔액.카드외상매출차변)

        '외상매출잔액
        ed외상매출잔액.Text = cls작업환경.format_internal(거래처마스터.외상잔액.외상매출잔액())

        '외상매입잔액
        ed외상매입잔액.Text = cls작업환경.format_internal(거래처마스터.외상잔액.외상매입잔액())

        ' The credit, bank, payment and freight fields come from the credit-limit object rather
        ' than the master record.
        With 거래처여신한도
            '여신한도액
            ed여신한도액.Text = cls작업환경.format_internal(.여신한도액)

            '여신일수
            ed여신일수.Text = CStr(.여신일수)

            '결제은행
            ucb결제은행.Value = .은행코드

            '계좌번호
            ed결제계좌.Text = .계좌번호

            '예금주
            ed예금주.Text = .예금주

            '고객담당자
            cb고객담당자.Text = .고객담당자

            '결제일자
            ed결제일자.Text = CStr(.결제일자)

            '약정결제일
            ed약정결제일.Text = .약정결제일

            '이메일전송여부
            chk이메일전송여부.Checked = False
            ' Only the exact string "1" checks this box, while the other flags here compare a
            ' trimmed, upper-cased value with "Y".
            If .이메일전송여부 = "1" Then chk이메일전송여부.Checked = True


            '계산서발행여부
            If Trim(.계산서발행여부.ToUpper()) = "Y" Then
                chk계산서발행여부.Checked = True

            Else
                chk계산서발행여부.Checked = False
            End If

            '운반비부담자
            set운반비부담자(.운반비부담자)
        End With

        '상호
        ed상호.Text = 거래처마스터.상호

        '사업자번호
        ed사업자번호.Text = 거래처마스터.사업자번호

        '사업장우편번호
        ed사업장우편번호.Text = 거래처마스터.사업장우편번호

        '사업장주소
        ed사업장주소.Text = 거래처마스터.사업장주소

        '사업장상가명/동
        ed사업장상가명_동.Text = 거래처마스터.사업장상가명_동

        '업태
        ed업태.Text = 거래처마스터.업태

        '업종
        ed업종.Text = 거래처마스터.업종

        '주거래품목
        ed주거래품목.Text = 거래처마스터.주거래품목

        '상품DC율
        ed상품DC율.Text = CStr(거래처마스터.상품dc율)

        '홈페이지
        ed홈페이지.Text = 거래처마스터.홈페이지

        '비고
        ed비고.Text = 거래처마스터.비고

        '대표자명
        ed대표자명.Text = 거래처마스터.대표자명

        '대표자내선번호
        ed대표자내선번호.Text = 거래처마스터.대표자내선번호

        '대표자긴급전화
        ed대표자긴급전화.Text = 거래처마스터.대표자긴급전화

        '대표자전자우편
        ed대표자전자우편.Text = 거래처마스터.대표자전자우편


        '담당자명
        ed담당자명.Text = 거래처마스터.담당자명

        '담당자내선번호
        ed담당자내선번호.Text = 거래처마스터.담당자내선번호

        '담당자긴급전화
        ed담당자긴급전화.Text = 거래처마스터.담당자긴급전화

        '담당자전자우편
        ed담당자전자우편.Text = 거래처마스터.담당자전자우편

        '등록일
        '등록자
        If Not (거래처마스터.등록일자.Year = 0001) And Not (거래처마스터.등록자 = "") Then

            ' Year 1 is the default Date value. The registrant and registration time are shown
            ' only when the date is set and the registrant is non-empty; otherwise both boxes are
            ' blanked.
            ed등록자.Text = 거래처마스터.등록자

            ed등록일시.Text = 거래처마스터.등록일자.ToString("u").Replace("Z", "")

        Else
            ed등록자.Text = ""
            ed등록일시.Text = ""
        End If

        '수정일
        '수정자
        If Not (거래처마스터.최종수정일자.Year = 0001) And Not (거래처마스터.최종수정자 = "") Then
            ' The last-modified pair follows the same rule: both are shown only when the date is
            ' set and the modifier is non-empty.
            ed수정자.Text = 거래처마스터.최종수정자

            ed수정일시.Text = 거래처마스터.최종수정일자.ToString("u").Replace("Z", "")
        Else
            ed수정자.Text = ""
            ed수정일시.Text = ""
        End If

        '여신한도수정일
        '여신한도수정자
        If Not (거래처여신한도.최종수정일자.Year = 0001) And Not (거래처여신한도.최종수정자 = "") Then
            ' The credit record's own modifier and modification time follow the same rule.
            ed여신한도수정자.Text = 거래처여신한도.최종수정자

            ed여신한도수정일시.Text = 거래처여신한도.최종수정일자.ToString("u").Replace("Z", "")
        Else
            ed여신한도수정자.Text = ""
            ed여신한도수정일시.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Inserts an empty row at the active row position, pushing the existing row down, then makes
    ''' it active and fills it through updateRowSpread거래처마스터. On an empty sheet the row goes to
    ''' index 0. With 10 rows and active row 4, the new row becomes row 4 and the old row 4 moves to
    ''' 5.
    ''' </summary>
    Private Sub appendRowSpread거래처마스터(ByVal 거래처마스터 As cls거래처마스터)
        Dim RowID As Integer

        If spread거래처마스터.ActiveSheet.RowCount <= 0 Then
            RowID = 0

        Else
            RowID = spread거래처마스터.ActiveSheet.ActiveRowIndex

        End If

        'PK 다음 위치에 칼럼을 추가한다.
        spread거래처마스터.ActiveSheet.Rows.Add(RowID, 1)

        ' updateRowSpread거래처마스터 writes into ActiveRowIndex, so the inserted row must be made
        ' active first.
        spread거래처마스터.ActiveSheet.ActiveRowIndex = RowID

        updateRowSpread거래처마스터(거래처마스터)
    End Sub

    ''' <summary>
    ''' Writes the record's display fields into the active row. If the sheet has no rows, it inserts
    ''' row 0 and writes there directly without changing ActiveRowIndex.
    ''' </summary>
    Private Sub updateRowSpread거래처마스터(ByVal 거래처마스터 As cls거래처마스터)
        Dim i As Integer, j As Integer
        Dim buf As String

        If spread거래처마스터.ActiveSheet.RowCount <= 0 Then
            j = 0

            '삽입
            spread거래처마스터.ActiveSheet.Rows.Add(j, 1)

        Else
            j = spread거래처마스터.ActiveSheet.ActiveRowIndex

        End If

        ' Columns 0 to 22 are walked, but only the listed cases are written. Columns 4, 13, 15, 16
        ' and 18 to 21 fall to Case Else and keep the text they already had. Column 22 holds the
        ' record ID as text.
        For i = 0 To 22
            Select Case i
                Case 0
                    buf = 거래처마스터.사용자아이디 '사용자아이디

                Case 1
                    buf = 거래처마스터.거래처코드 '거래처코드

                Case 2
                    buf = 거래처마스터.거래처명 '거래처명

                Case 3
                    buf = 거래처마스터.사업자번호 '사업자번호

                Case 5
                    buf = 거래처마스터.대표자명 '대표자명

                Case 6
                    buf = 거래처마스터.대표자긴급전화 '대표자긴급전화

                Case 7
                    buf = 거래처마스터.담당자명 '담당자명

                Case 8
                    buf = 거래처마스터.담당자긴급전화 '담당자긴급전화

                Case 9
                    buf = 거래처마스터.전화 '전화

                Case 10
                    buf = 거래처마스터.긴급전화 '긴급전화

                Case 11
                    buf = 거래처마스터.팩스 '팩스

                Case 12
                    buf = 거래처마스터.전자우편 '전자우편

                Case 14
                    buf = 거래처마스터.상가명_동 '상가명_동

                Case 17
                    buf = 거래처마스터.주소 '주소

                Case 22
                    buf = CStr(거래처마스터.ID) 'ID

                Case Else
                    Continue For

            End Select

            spread거래처마스터.ActiveSheet.Cells(j, i).Text = buf
        Next
    End Sub

    ''' <summary>
    ''' Removes the active row. It does nothing when the sheet is empty.
    ''' </summary>
    Private Sub deleteRowSpread거래처마스터()
        Dim RowID As Integer

        If spread거래처마스터.ActiveSheet.RowCount <= 0 Then Exit Sub

        RowID = spread거래처마스터.ActiveSheet.ActiveRowIndex

        'PK 위치에 칼럼을 제거한다.
        spread거래처마스터.ActiveSheet.Rows.Remove(RowID, 1)
    End Sub

    ''' <summary>
    ''' Saves edits to an existing client, and runs only while the 수정 tool is enabled. It copies the
    ''' control values into m_거래처 and m_거래처여신한도, requires a code and a name, and then writes inside
    ''' a transaction. bTrans records whether a transaction is still open, so each exit path rolls
    ''' back at most once.
    ''' </summary>
    Private Sub do기록()
        Dim bTrans As Boolean = False

        Dim str로그정보 As String, str로그작업종류 As String

        Try
            If ToolbarsManager.Tools("수정").SharedProps.Enabled = False Then
                Exit Sub
            End If

            '변경된 객체를 CLASS'에 삽입(DIALOG Item -> CLASS)
            getValueDialogItems(m_거래처, m_거래처여신한도)

            ' A missing code or name stops the save before any logging or transaction, and focus
            ' moves to the empty box.
            If (m_거래처.거래처코드 = "") Then
                MsgBox("거래처코드가 입력되지 않았습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)

                Me.ed거래처코드.Focus()
                Exit Sub
            End If

            If (m_거래처.거래처명 = "") Then
                MsgBox("거래처명이 입력되지 않았습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)

                Me.ed거래처명.Focus()
                Exit Sub
            End If

            m_bDoEvents = False

            ' The log text is built only when registration logging is on. The same flag guards the
            ' success and failure entries that reuse str로그정보.
            With g_작업환경
                If .b로그기록여부_등록 Then
                    str로그작업종류 = "자료 갱신"

                    str로그정보 = _
                    "거래처 갱신[" & m_거래처.거래처명 & "," & m_거래처.거래처코드 & "]" & _
                    ", 기초외상매출금잔액=" & cls작업환경.format_internal(m_거래처.기초잔액.외상매출차변) & _
                    ", 기초외상매입금잔액=" & cls작업환경.format_internal(m_거래처.기초잔액.외상매입대변) & _
                    ", 여신일수=" & cls작업환경.format_internal(m_거래처여신한도.여신일수) & _
                    ", 여신한도액=" & cls작업환경.format_internal(m_거래처여신한도.여신한도액)

                    cls작업이벤트.write레코드(ScreenId, .작업자아이디, str로그정보 & " 시작", str로그작업종류, "1", "", 0)
                End If
            End With

            beginTrans()
            ' bTrans is set right after beginTrans, so both the Catch block and LABEL_FAIL know a
            ' rollback is owed.
            bTrans = True

            With m_거래처
                ' The master row, opening balances and credit terms are written in one
                ' transaction. A False from the master, balance or credit write goes to LABEL_FAIL,
                ' which rolls back.
                If .write거래처마스터레코드(m_거래처, cls기록종류.갱신, True) Then
                    If Not .기초잔액.write기초잔액() Then GoTo LABEL_FAIL

                    If Not m_거래처여신한도.write레코드() Then GoTo LABEL_FAIL
                Else
                    GoTo LABEL_FAIL
                End If
            End With

            '2. COMMIT
            If bTrans Then
                commitTrans()
            End If

            ' bTrans is cleared after the commit, so an exception in the grid or dialog steps
            ' below cannot roll back work already committed.
            bTrans = False
            ' The grid row is refreshed only after the commit, so it never shows values that were
            ' rolled back.
            updateRowSpread거래처마스터(m_거래처)

            '정상
            m_bDoEvents = True

            '작업상태 DIALOG 
            With m_dlgStatus
                ' The status dialog is placed beside btnWrite and given 0.8 through setTime before
                ' it is shown.
                .Owner = Me
                .Left = btnWrite.Left - 100
                .Top = btnWrite.Top

                .setMsg("정상적으로 기록되었습니다.", True, False)
                .setTime(0.8)
                .Show()
            End With

            With g_작업환경
                If .b로그기록여부_등록 Then
                    cls작업이벤트.write레코드(ScreenId, .작업자아이디, str로그정보 & " 성공", str로그작업종류, "1", "", 0)
                End If
            End With

        Catch ex As Exception
            ' The rollback happens here and bTrans is cleared, so the jump to LABEL_FAIL does not
            ' roll back a second time but still writes the failure log entry.
            If bTrans Then rollbackTrans()
            bTrans = False

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            GoTo LABEL_FAIL
        End Try

        ' The success path ends here so it does not fall through into the failure handling.
        Exit Sub

' This label is reached in two ways. After a write returns False, the transaction is still open
' and is rolled back here. After an exception, the Catch block has already rolled back. In both
' cases the status dialog is hidden and m_bDoEvents is restored.
LABEL_FAIL:
        '2. 실패
        '  ROLLBACK
        If bTrans Then rollbackTrans()
        m_dlgStatus.Visible = False

        '정상
        m_bDoEvents = True

        With g_작업환경
            If .b로그기록여부_등록 Then
                cls작업이벤트.write레코드(ScreenId, .작업자아이디, str로그정보 & " 실패", str로그작업종류, "1", "", 0)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Adds a new client, guarded by the 추가 tool. It follows the same validation, logging and
    ''' transaction steps as do기록 but writes with cls기록종류.추가. After the commit it inserts a grid
    ''' row, clears the controls if chk항목초기화 is checked, and calls get다음신규거래처코드.
    ''' </summary>
    Private Sub do추가()
        Dim bTrans As Boolean = False

        Dim str로그정보 As String, str로그작업종류 As String

        Try
            If ToolbarsManager.Tools("추가").SharedProps.Enabled = False Then
                Exit Sub
            End If

            ' Clears the last-modifier boxes, which may still hold a previously loaded record's
            ' values.
            ed수정자.Text = ""
            ed수정일시.Text = ""

            '변경된 객체를 CLASS'에 삽입(DIALOG Item -> CLASS)
            getValueDialogItems(m_거래처, m_거래처여신한도)

            If (m_거래처.거래처코드 = "") Then
                MsgBox("거래처코드가 입력되지 않았습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)

                Me.ed거래처코드.Focus()
                Exit Sub
            End If

            If m_거래처.거래처명 = "" Then
                MsgBox("거래처명이 입력되지 않았습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)

                Me.ed거래처명.Focus()
                Exit Sub
            End If

            m_bDoEvents = False

            With g_작업환경
                If .b로그기록여부_등록 Then
                    str로그작업종류 = "자료 추가"

                    str로그정보 = _
                    "거래처 추가[" & m_거래처.거래처명 & "," & m_거래처.거래처코드 & "]" & _
                    ", 기초외상매출금잔액=" & cls작업환경.format_internal(m_거래처.기초잔액.외상매출차변) & _
                    ", 기초외상매입금잔액=" & cls작업환경.format_internal(m_거래처.기초잔액.외상매입대변) & _
                    ", 여신일수=" & cls작업환경.format_internal(m_거래처여신한도.여신일수) & _
                    ", 여신한도액=" & cls작업환경.format_internal(m_거래처여신한도.여신한도액)

                    cls작업이벤트.write레코드(ScreenId, .작업자아이디, str로그정보 & " 시작", str로그작업종류, "1", "", 0)
                End If
            End With

            beginTrans()
            bTrans = True

            '신규거래처코드 파악
            With m_거래처
                ' Any write returning False jumps to LABEL_FAIL with bTrans still True, so all
                ' three writes are rolled back together.
                If Not .write거래처마스터레코드(m_거래처, cls기록종류.추가, True) Then GoTo LABEL_FAIL
                If Not .기초잔액.write기초잔액() Then GoTo LABEL_FAIL
                If Not m_거래처여신한도.write레코드() Then GoTo LABEL_FAIL
            End With

            'COMMIT
            If bTrans Then commitTrans()
            bTrans = False

            ' The new row is inserted at the active grid position, only after the commit.
            appendRowSpread거래처마스터(m_거래처)

            '연속 거래처추가
            If chk항목초기화.Checked Then initDialogItems()

            ' process추가 makes the same call when add mode is switched on.
            get다음신규거래처코드()

            ' When m_str작업종류 is cls작업종류.추가, the form closes after one record. It returns before
            ' the m_bDoEvents reset and the success log below.
            If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
                Me.Close()
                Exit Sub
            End If

            '정상
            m_bDoEvents = True

            With g_작업환경
                If .b로그기록여부_등록 Then
                    cls작업이벤트.write레코드(ScreenId, .작업자아이디, str로그정보 & " 성공", str로그작업종류, "1", "", 0)
                End If
            End With

        Catch ex As Exception
            If bTrans Then rollbackTrans()
            bTrans = False

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            GoTo LABEL_FAIL
        End Try

        Exit Sub

' Same failure handling as do기록, except that m_dlgStatus is not touched here.
LABEL_FAIL:
        '2. 실패
        '  ROLLBACK
        If bTrans Then rollbackTrans()

        '정상
        m_bDoEvents = True

        With g_작업환경
            If .b로그기록여부_등록 Then
                cls작업이벤트.write레코드(ScreenId, .작업자아이디, str로그정보 & " 실패", str로그작업종류, "1", "", 0)
            End If
        End With
    End Sub


    ''' <summary>
    ''' Single save entry point. An enabled btnAppend means add mode; otherwise an enabled btnWrite
    ''' means edit mode. In view mode both are disabled and nothing runs, since the mode handlers
    ''' below keep at most one of the two enabled.
    ''' </summary>
    Private Sub process기록()
        Try
            If Me.btnAppend.Enabled = True Then
                do추가()

            ElseIf Me.btnWrite.Enabled = True Then
                do기록()

            End If

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try
    End Sub

    ''' <summary>
    ''' True makes the detail controls editable and False locks them. Most text boxes use ReadOnly,
    ''' while combo boxes, check boxes, date pickers and the two payment-date boxes use Enabled. The
    ''' code and name boxes are set by the mode handlers instead.
    ''' </summary>
    Private Sub setDialogItemStatus(ByVal bVal As Boolean)
        ed주민등록번호.ReadOnly = Not bVal

        ed전화.ReadOnly = Not bVal
        ed긴급전화.ReadOnly = Not bVal
        ed팩스.ReadOnly = Not bVal
        ed전자우편.ReadOnly = Not bVal

        ed우편번호.ReadOnly = Not bVal
        ed주소.ReadOnly = Not bVal
        ed상가명_동.ReadOnly = Not bVal

        chk메일수신여부.Enabled = bVal

        ed사용자아이디.ReadOnly = Not bVal

        ed암호힌트1.ReadOnly = Not bVal
        ed암호힌트2.ReadOnly = Not bVal

        ed적립포인트.ReadOnly = Not bVal

        cb고객등급.Enabled = bVal
        dt고객등급유효시작일자.Enabled = bVal
        dt고객등급유효종료일자.Enabled = bVal

        cb상태.Enabled = bVal

        ed여신한도액.ReadOnly = Not bVal
        ed여신일수.ReadOnly = Not bVal

        chk계산서발행여부.Enabled = bVal

        ucb결제은행.ReadOnly = Not bVal

        ed결제계좌.ReadOnly = Not bVal

        ed예금주.ReadOnly = Not bVal

        ed기초외상매입금액.ReadOnly = Not bVal

        ed기초외상매출금액.ReadOnly = Not bVal
        ed기초카드외상매출금액.ReadOnly = Not bVal

        cb고객담당자.Enabled = bVal
        cb가격등급.Enabled = bVal

        ed결제일자.Enabled = bVal
        ed약정결제일.Enabled = bVal
        chk이메일전송여부.Enabled = bVal

        cb운반비부담자.Enabled = bVal


        ed상호.ReadOnly = Not bVal

        ed사업자번호.ReadOnly = Not bVal

        ed사업장우편번호.ReadOnly = Not bVal

        ed사업장주소.ReadOnly = Not bVal

        ed사업장상가명_동.ReadOnly = Not bVal

        ed업태.ReadOnly = Not bVal

        ed업종.ReadOnly = Not bVal

        ed주거래품목.ReadOnly = Not bVal

        ed상품DC율.ReadOnly = Not bVal

        ed홈페이지.ReadOnly = Not bVal

        ed비고.ReadOnly = Not bVal


        ed대표자명.ReadOnly = Not bVal

        ed대표자내선번호.ReadOnly = Not bVal

        ed대표자긴급전화.ReadOnly = Not bVal

        ed대표자전자우편.ReadOnly = Not bVal


        ed담당자명.ReadOnly = Not bVal

        ed담당자내선번호.ReadOnly = Not bVal

        ed담당자긴급전화.ReadOnly = Not bVal

        ed담당자전자우편.ReadOnly = Not bVal
    End Sub

    ''' <summary>
    ''' Handles the 추가 state button. The tab control and menu item follow the button's checked
    ''' state. btnAppend is enabled and btnWrite disabled whether the button is being checked or
    ''' unchecked, so process기록 routes to do추가.
    ''' </summary>
    Private Sub process추가(ByVal sbt As Infragistics.Win.UltraWinToolbars.StateButtonTool)
        '추가작업 진행(UPDATE)
        Dim bPV As Boolean

        Try
            If ToolbarsManager.Tools("추가").SharedProps.Enabled = False Then
                Exit Sub
            End If

            bPV = sbt.Checked

            m_bDoEvents = False

            Me.tc1.Visible = bPV

            '메뉴 갱신
            pm추가.Checked = bPV

            '버튼 갱신
            btnAppend.Enabled = True
            btnWrite.Enabled = False


            ' Checking 추가 unchecks the 수정 and 조회 tools and menu items, while m_bDoEvents is still
            ' False. It then makes the code, name and detail fields editable.
            If bPV Then
                pm수정.Checked = False
                pm조회.Checked = False

                '도구모음 버튼 이벤트 설정
                sbt = ToolbarsManager.Tools("수정")
                sbt.Checked = False

                sbt = ToolbarsManager.Tools("조회")
                sbt.Checked = False

                ed거래처코드.ReadOnly = False
                ed거래처명.ReadOnly = False

                '버튼
                btn신규거래처코드.Enabled = True

                '항목
                setDialogItemStatus(True)
            End If

            '연속 거래처추가
            If chk항목초기화.Checked Then initDialogItems()

            ' Runs on both check and uncheck, after the optional clearing of the controls.
            get다음신규거래처코드()

            '포커스
            ed거래처명.Focus()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Reached after both normal completion and a caught error, so the flag is restored. The
        ' early Exit Sub above happens before the flag is cleared.
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Handles the 수정 state button and leaves only btnWrite enabled. When checked and the grid has
    ''' rows, the active row is read through getValueSpread거래처마스터 into m_거래처 and m_거래처여신한도, then
    ''' shown with setValueDialogItems.
    ''' </summary>
    Private Sub process수정(ByVal sbt As Infragistics.Win.UltraWinToolbars.StateButtonTool)
        '수정작업 진행(UPDATE)
        Dim bPV As Boolean

        Try
            If ToolbarsManager.Tools("수정").SharedProps.Enabled = False Then
                Exit Sub
            End If

            bPV = sbt.Checked

            m_bDoEvents = False

            Me.tc1.Visible = bPV

            pm수정.Checked = bPV

            btnAppend.Enabled = False
            btnWrite.Enabled = True

            If bPV Then
                With spread거래처마스터.ActiveSheet

                    If .RowCount > 0 Then
                        getValueSpread거래처마스터(.ActiveRowIndex)

                        setValueDialogItems(m_거래처, m_거래처여신한도)
                    End If

                End With

                pm추가.Checked = False
                pm조회.Checked = False

                '도구모음 버튼 이벤트 설정
                sbt = ToolbarsManager.Tools("추가")
                sbt.Checked = False

                sbt = ToolbarsManager.Tools("조회")
                sbt.Checked = False

                '조회 DIALOGITEM 활성화
                ed거래처코드.ReadOnly = True
                ' The code box was made read-only just above, so in edit mode only the name and
                ' the detail fields can change.
                ed거래처명.ReadOnly = False

                '버튼
                btn신규거래처코드.Enabled = False

                '항목
                setDialogItemStatus(True)
            End If

            '포커스
            ed거래처명.Focus()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Handles the 조회 state button. It disables both save buttons, so process기록 does nothing. When
    ''' checked, it also unchecks the other modes and locks the code, name and all detail fields.
    ''' </summary>
    Private Sub process조회(ByVal sbt As Infragistics.Win.UltraWinToolbars.StateButtonTool)
        '조회작업 진행(UPDATE)
        Dim bPV As Boolean

        Try
            If ToolbarsManager.Tools("조회").SharedProps.Enabled = False Then
                Exit Sub
            End If

            bPV = sbt.Checked

            m_bDoEvents = False

            Me.tc1.Visible = bPV

            pm조회.Checked = bPV

            btnAppend.Enabled = False
            btnWrite.Enabled = False

            If bPV Then
                pm추가.Checked = False
                pm수정.Checked = False

                '도구모음 버튼 이벤트 설정
                sbt = ToolbarsManager.Tools("추가")
                sbt.Checked = False

                sbt = ToolbarsManager.Tools("수정")
                sbt.Checked = False

                ed거래처코드.ReadOnly = True
                ed거래처명.ReadOnly = True

                '버튼
                btn신규거래처코드.Enabled = False

                '항목
                setDialogItemStatus(False)
            End If

            '포커스
            ed거래처명.Focus()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = True
    End Sub


#End Region
End Class
