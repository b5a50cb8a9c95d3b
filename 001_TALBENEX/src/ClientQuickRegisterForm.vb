' Implements a dialog that registers a new client in a single step and reports the result through
' its public fields. On load it sets up the window, fills the sales-staff list, clears every input
' and pre-fills the category and name from m_str거래처구분 and m_str거래처명, then generates a fresh client
' code. On Append or F12, getDialogItems copies the trimmed control values into the client-master
' and credit-limit objects. process추가 then checks the required fields and writes both records
' inside one transaction; after a commit it sets m_bSelected and m_str거래처코드 and closes.
' m_bDoEvents gates the handlers until loading has finished and while a save is running, and the
' Enter/Leave and KeyDown handlers share the colour fields and a circular focus order.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Public Class ClientQuickRegisterForm
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared, so it is already available when the helper objects below are built at field
    ''' initialization; it is passed to every helper, status and log call as the identifier of this
    ''' screen.
    ''' </summary>
    Public Shared ScreenId As String = "5110-신규거래처 빠른 등록"
    '----------------------------------------------------------------------------------------------------
    ' 화면ID : 신규거래처
    '----------------------------------------------------------------------------------------------------

    '화면 내에 오류 발생 여부
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' True only after process추가 has committed both records; process닫기 sets it back to False, so it
    ''' can be read after the form has closed to tell a save from a cancel.
    ''' </summary>
    Public m_bSelected As Boolean = False
    ''' <summary>
    ''' Set only by a successful add, from the trimmed code that was written; otherwise it keeps its
    ''' initial empty value.
    ''' </summary>
    Public m_str거래처코드 As String = ""
    Public m_str거래처명 As String = ""
    ''' <summary>
    ''' When not empty, initDialogItems shows it in the category combo as "name=code", and
    ''' getDialogItems reads the code back with cls공통.getSplitValue at index 1.
    ''' </summary>
    Public m_str거래처구분 As String = ""

    ''' <summary>
    ''' False until Load has finished initForms without error, and again while process추가 is writing;
    ''' every click and key handler, and the Activated and Deactivate status updates, return at once
    ''' while it is False, so input during loading or a save is ignored.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    ''' <summary>
    ''' Built once per form with ScreenId and reused for every add attempt; getDialogItems calls
    ''' initData before refilling, so values from an earlier failed attempt do not carry over.
    ''' </summary>
    Private m_cls거래처 As New cls거래처마스터(ScreenId)
    ''' <summary>
    ''' Reused in the same way as the client object; initAll clears it before each fill.
    ''' </summary>
    Private m_cls여신한도 As New cls거래처여신한도(ScreenId)

    ''' <summary>
    ''' Tells both the Catch block and the check after the Try whether a transaction is open that
    ''' still needs a rollback; it is reset to False on every exit path.
    ''' </summary>
    Private m_bTrans As Boolean = False '트랜잭션 시작을 한번만 하도록 제어
    ''' <summary>
    ''' Makes the initial focus and IME switch happen only on the first activation, so later
    ''' reactivations leave the user's focus where it was.
    ''' </summary>
    Private m_bFirstRun As Boolean = True

    ''' <summary>
    ''' Clears the status for this screen on every close, including the close that a failed load
    ''' triggers.
    ''' </summary>
    Private Sub frm5110_Closing(eventSender As Object, eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' Clears the status only after loading has finished, so deactivation during initialization has
    ''' no effect.
    ''' </summary>
    Private Sub frm5110_Deactivate(sender As Object, e As System.EventArgs) Handles Me.Deactivate
        If m_bDoEvents = False Then Exit Sub
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' Restarts the screen-saver timer on mouse movement; Activated, process추가 and typing in the
    ''' name box restart it the same way.
    ''' </summary>
    Private Sub frmMain_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub

    ''' <summary>
    ''' Restarts the timer before the m_bDoEvents check, so activations during loading or a save
    ''' still count as activity.
    ''' </summary>
    Private Sub frm5110_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        g_작업환경.화면보호기_시작시간 = Date.Now
        If m_bDoEvents = False Then Exit Sub
        cls작업상태.update작업상태(ScreenId, "")

        ' On the first activation only, focus moves to the name box, which switches to Hangul
        ' input when the environment flag asks for it.
        If m_bFirstRun = True Then
            ed거래처명.Focus()
            If g_작업환경.b한글IME = True Then
                ed거래처명.ImeMode = System.Windows.Forms.ImeMode.Hangul
            End If
            m_bFirstRun = False
        End If
    End Sub

    ''' <summary>
    ''' Any exception or a False result from initForms sets m_b오류발생 and closes the form; m_bDoEvents
    ''' becomes True only when initialization succeeds.
    ''' </summary>
    Private Sub frm5110_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim bRet As Boolean = True

        Try
            bRet = initForms()
        Catch ex As Exception
            bRet = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bRet = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If

        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Clears the staff combo before loading it, so calling this again does not duplicate the
    ''' entries.
    ''' </summary>
    Public Sub initFirst()
        Call cls공통.set윈도우제목(Me, ScreenId)
        Me.BackColor = g_작업환경.윈도우_배경색상

        cb영업담당자.Items.Clear()
        cls직원마스터.load직원목록(ScreenId, cb영업담당자)
    End Sub

    ''' <summary>
    ''' Fills the code box from the shared generator in cls거래처마스터; btn신규거래처코드 calls it again so the
    ''' user can replace the code.
    ''' </summary>
    Public Sub set신규거래처코드()
        Me.ed거래처코드.Text = cls거래처마스터.get신규거래처코드()
    End Sub

    ''' <summary>
    ''' Resets every input to empty, but pre-fills the name from m_str거래처명 and the category only
    ''' when m_str거래처구분 is set; the code box is cleared here as well.
    ''' </summary>
    Public Sub initDialogItems()
        cb거래처구분.Text = ""
        If m_str거래처구분 <> "" Then
            cb거래처구분.Text = cls거래처구분명.get구분명(m_str거래처구분) & "=" & m_str거래처구분
        End If

        ed거래처코드.Text = ""
        ed거래처명.Text = Me.m_str거래처명
        ed전화.Text = ""
        ed긴급전화.Text = ""
        ed전자우편.Text = ""
        ed주소.Text = ""
        cb영업담당자.Text = ""

        ed상호.Text = ""
        ed사업자번호.Text = ""
        ed대표자명.Text = ""
        ed사업장주소.Text = ""
        ed업태.Text = ""
        ed업종.Text = ""
    End Sub

    ''' <summary>
    ''' The order matters: set신규거래처코드 must run after initDialogItems, because initDialogItems
    ''' empties the code box and would otherwise wipe the generated code.
    ''' </summary>
    Public Function initForms() As Boolean
        initForms = True

        Call initFirst()
        initDialogItems()
        Call set신규거래처코드()
    End Function

    ''' <summary>
    ''' Moves the screen values into the two record objects and trims every text value, so input
    ''' that is only spaces becomes empty and fails the required-field checks in process추가.
    ''' </summary>
    Private Sub getDialogItems()
        With m_cls거래처
            .initData()
            ' The category combo holds "name=code" text, and only the part at index 1 is stored;
            ' an empty combo gives whatever getSplitValue returns for empty text.
            .거래처구분 = cls공통.getSplitValue(cb거래처구분.Text, 1)
            .거래처코드 = VB.Trim(ed거래처코드.Text)
            .거래처명 = VB.Trim(ed거래처명.Text)
            .전화 = VB.Trim(ed전화.Text)
            .긴급전화 = VB.Trim(ed긴급전화.Text)
            .전자우편 = VB.Trim(ed전자우편.Text)
            .주소 = VB.Trim(ed주소.Text)
            .고객담당자 = VB.Trim(cb영업담당자.Text)

            .상호 = VB.Trim(ed상호.Text)
            .사업자번호 = VB.Trim(ed사업자번호.Text)
            .대표자명 = VB.Trim(ed대표자명.Text)
            .사업장주소 = VB.Trim(ed사업장주소.Text)
            .업태 = VB.Trim(ed업태.Text)
            .업종 = VB.Trim(ed업종.Text)

            ' The login fields are derived from the client code: for code "C001" the user ID is
            ' "C001" and the stored value is "~C001~".
            .사용자아이디 = .거래처코드
            .사용자암호 = "~" & .거래처코드 & "~"

        End With
        ' The credit-limit object is cleared and then linked to the same client code and sales
        ' rep, so the two rows written in one transaction refer to the same client.
        With m_cls여신한도
            .initAll()
            .거래처코드 = m_cls거래처.거래처코드
            .고객담당자 = VB.Trim(cb영업담당자.Text)
        End With
    End Sub

    ''' <summary>
    ''' Returns True only when both records have been written and committed; validation failures,
    ''' write failures and exceptions all return False and leave the form open.
    ''' </summary>
    Private Function process추가() As Boolean
        Dim str작업로그 As String = Nothing '=추가시 작업로그
        Dim str작업시작文 As String = Nothing
        Dim bRet As Boolean = False

        Try
            g_작업환경.화면보호기_시작시간 = Date.Now
            Call getDialogItems()

            With m_cls거래처
                ' The code, name and emergency phone are checked in that order; the first empty
                ' one shows a message and takes focus, and Exit Try leaves before any transaction
                ' begins, so nothing needs a rollback.
                If .거래처코드 = "" Then
                    MsgBox("거래처코드가 입력되지 않았습니다." & vbNewLine & _
                           "우측의 <신규>버튼을 클릭하면 코드가 자동생성된 번호가 대입됩니다.", MsgBoxStyle.Information)
                    ed거래처코드.Focus()
                    Exit Try
                End If
                If .거래처명 = "" Then
                    MsgBox("거래처명을 입력하지 않았습니다.", MsgBoxStyle.Information)
                    ed거래처명.Focus()
                    Exit Try
                End If
                If .긴급전화 = "" Then
                    MsgBox("긴급전화번호가 입력하지 않았습니다.", MsgBoxStyle.Information)
                    ed긴급전화.Focus()
                    Exit Try
                End If

                ' The start, success and failure log lines are written only when registration
                ' logging is on; when it is off, str작업로그 stays Nothing and is never used.
                If g_작업환경.b로그기록여부_등록 Then
                    str작업시작文 = "자료 추가"
                    str작업로그 = "거래처 빠른 추가[" & .거래처명 & "," & .거래처코드 & "]"
                    cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업로그 & " 시작", str작업시작文, "1", "", 0)
                End If

                ' Handlers are blocked before the transaction starts, so a repeated F12 or click
                ' during the write cannot start a second add.
                m_bDoEvents = False
                beginTrans()
                m_bTrans = True
                ' Writes the client row as an add; a False result leaves the Try with the
                ' transaction still open, and the check after the Try rolls it back.
                bRet = .write거래처마스터레코드(m_cls거래처, cls기록종류.추가, True)
                If bRet = False Then Exit Try

                ' The credit-limit row is written in the same transaction, so if this step fails
                ' the client row written just before is also rolled back.
                bRet = m_cls여신한도.write레코드()
                If bRet = False Then Exit Try

                ' A failed commit also leaves bRet False, which sends control to the rollback
                ' after the Try.
                If m_bTrans = True Then bRet = commitTrans()
                If bRet = False Then Exit Try

                ' The result fields are set only after the commit, so a caller never sees a code
                ' whose records were rolled back.
                m_bSelected = True
                m_str거래처코드 = .거래처코드
                m_bDoEvents = True
                If g_작업환경.b로그기록여부_등록 Then
                    cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업로그 & " 성공", str작업시작文, "1", "", 0)
                End If

                ' Closing here raises the Closing handler; because m_bSelected is True, the caller
                ' can tell this close from a cancel.
                Me.Close()
            End With  '거래처
        Catch ex As Exception
            ' Rolls back only when a transaction was opened, and clears m_bTrans so the check
            ' after the Try does not roll back a second time.
            If m_bTrans = True Then Call rollbackTrans()
            m_bTrans = False
            If g_작업환경.b로그기록여부_등록 Then
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str작업로그 & " 실패", str작업시작文, "1", "", 0)
            End If
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Handles the Exit Try paths that leave a transaction open: for example, if the
        ' credit-limit write returns False, bRet is False and m_bTrans is True, so the rollback
        ' runs here.
        If m_bTrans = True And bRet = False Then  '정상종료시 bRet 가 변경되어 있으므로 if가 작동되지 않음.
            Call rollbackTrans()
        End If
        ' Runs on every path, so the next add starts with no open transaction and with the
        ' handlers enabled again.
        m_bTrans = False
        m_bDoEvents = True
        process추가 = bRet
    End Function

    ''' <summary>
    ''' Marks the dialog as cancelled before closing; m_str거래처코드 is not touched here.
    ''' </summary>
    Private Sub process닫기()
        m_bSelected = False
        Me.Close()
    End Sub


    ''' <summary>
    ''' Gives the user a new generated code, replacing whatever is in the code box.
    ''' </summary>
    Private Sub btn신규거래처코드_Click(sender As System.Object, e As System.EventArgs) Handles btn신규거래처코드.Click
        If m_bDoEvents = False Then Exit Sub
        Call set신규거래처코드()
    End Sub

    Private Sub btnAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAppend.Click
        If m_bDoEvents = False Then Exit Sub
        Call process추가()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If m_bDoEvents = False Then Exit Sub
        Call process닫기()
    End Sub

    ''' <summary>
    ''' Copies the contact address into the business address box as it stands, without trimming.
    ''' </summary>
    Private Sub btn주소복사_Click(sender As System.Object, e As System.EventArgs) Handles btn주소복사.Click
        If m_bDoEvents = False Then Exit Sub
        ed사업장주소.Text = ed주소.Text
    End Sub


    ''' <summary>
    ''' Escape closes and F12 adds; every input control's own KeyDown handler repeats these two
    ''' keys, so they work whichever control has focus.
    ''' </summary>
    Private Sub frm5110_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape  '닫기
                Call process닫기()
            Case System.Windows.Forms.Keys.F12  '추가
                Call process추가()
        End Select
    End Sub

    ''' <summary>
    ''' Each control's KeyDown forms one focus ring in this order: category, code, name, phone,
    ''' emergency phone, e-mail, address, sales rep, trade name, business number, representative,
    ''' business address, business type, business item, then back to category. Down, PageDown and
    ''' Enter move forward and Up and PageUp move back, so Up here wraps to the last field.
    ''' </summary>
    Private Sub cb거래처구분_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cb거래처구분.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape  '닫기
                Call process닫기()
            Case System.Windows.Forms.Keys.F12  '추가
                Call process추가()
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                ed업종.Focus()
            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Enter
                ed거래처코드.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Up returns to the category combo and Down or Enter moves to the name box.
    ''' </summary>
    Private Sub ed거래처코드_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ed거래처코드.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape  '닫기
                Call process닫기()
            Case System.Windows.Forms.Keys.F12  '추가
                Call process추가()
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                cb거래처구분.Focus()
            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Enter
                ed거래처명.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Enter here moves on to the phone box rather than adding; only F12 saves.
    ''' </summary>
    Private Sub ed거래처명_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ed거래처명.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape  '닫기
                Call process닫기()
            Case System.Windows.Forms.Keys.F12  '추가
                Call process추가()
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                ed거래처코드.Focus()
            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Enter
                ed전화.Focus()
        End Select
    End Sub

    Private Sub ed전화_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ed전화.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape  '닫기
                Call process닫기()
            Case System.Windows.Forms.Keys.F12  '추가
                Call process추가()
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                ed거래처명.Focus()
            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Enter
                ed긴급전화.Focus()
        End Select
    End Sub

    Private Sub ed긴급전화_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ed긴급전화.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape  '닫기
                Call process닫기()
            Case System.Windows.Forms.Keys.F12  '추가
                Call process추가()
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                ed전화.Focus()
            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Enter
                ed전자우편.Focus()
        End Select
    End Sub

    Private Sub ed전자우편_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ed전자우편.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape  '닫기
                Call process닫기()
            Case System.Windows.Forms.Keys.F12  '추가
                Call process추가()
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                ed긴급전화.Focus()
            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Enter
                ed주소.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Down or Enter moves from the address to the sales-rep combo, which is the link between the
    ''' contact fields and the business fields.
    ''' </summary>
    Private Sub ed주소_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ed주소.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape  '닫기
                Call process닫기()
            Case System.Windows.Forms.Keys.F12  '추가
                Call process추가()
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                ed전자우편.Focus()
            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Enter
                cb영업담당자.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' One pair of colour fields is shared by every control: each Enter saves the colours of the
    ''' control gaining focus and its Leave restores them, which relies on Leave running before the
    ''' next control's Enter.
    ''' </summary>
    Private m_old배경 As Color
    Private m_old전경 As Color

    ''' <summary>
    ''' Swaps in the environment's cursor colours so the focused control stands out; the Leave
    ''' handler puts the saved colours back.
    ''' </summary>
    Private Sub cb영업담당자_Enter(sender As Object, e As System.EventArgs) Handles cb영업담당자.Enter
        m_old배경 = cb영업담당자.BackColor
        m_old전경 = cb영업담당자.ForeColor

        cb영업담당자.BackColor = g_작업환경.커서_배경색상
        cb영업담당자.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub cb영업담당자_leave(sender As Object, e As System.EventArgs) Handles cb영업담당자.Leave
        cb영업담당자.BackColor = m_old배경
        cb영업담당자.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Up goes back to the address, and Down or Enter moves on to the trade-name box.
    ''' </summary>
    Private Sub cb영업담당자_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cb영업담당자.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape  '닫기
                Call process닫기()
            Case System.Windows.Forms.Keys.F12  '추가
                Call process추가()
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                ed주소.Focus()
            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Enter
                ed상호.Focus()
        End Select
    End Sub

    Private Sub ed상호_Enter(sender As Object, e As System.EventArgs) Handles ed상호.Enter
        m_old배경 = ed상호.BackColor
        m_old전경 = ed상호.ForeColor

        ed상호.BackColor = g_작업환경.커서_배경색상
        ed상호.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed상호_leave(sender As Object, e As System.EventArgs) Handles ed상호.Leave
        ed상호.BackColor = m_old배경
        ed상호.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' The business-field handlers follow the same ring; trade name goes back to the sales rep and
    ''' forward to the business number.
    ''' </summary>
    Private Sub ed상호_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ed상호.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape  '닫기
                Call process닫기()
            Case System.Windows.Forms.Keys.F12  '추가
                Call process추가()
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                cb영업담당자.Focus()
            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Enter
                ed사업자번호.Focus()
        End Select
    End Sub

    Private Sub ed사업자번호_Enter(sender As Object, e As System.EventArgs) Handles ed사업자번호.Enter
        m_old배경 = ed사업자번호.BackColor
        m_old전경 = ed사업자번호.ForeColor

        ed사업자번호.BackColor = g_작업환경.커서_배경색상
        ed사업자번호.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed사업자번호_leave(sender As Object, e As System.EventArgs) Handles ed사업자번호.Leave
        ed사업자번호.BackColor = m_old배경
        ed사업자번호.ForeColor = m_old전경
    End Sub

    Private Sub ed사업자번호_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ed사업자번호.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape  '닫기
                Call process닫기()
            Case System.Windows.Forms.Keys.F12  '추가
                Call process추가()
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                ed상호.Focus()
            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Enter
                ed대표자명.Focus()
        End Select
    End Sub

    Private Sub ed대표자명_Enter(sender As Object, e As System.EventArgs) Handles ed대표자명.Enter
        m_old배경 = ed대표자명.BackColor
        m_old전경 = ed대표자명.ForeColor

        ed대표자명.BackColor = g_작업환경.커서_배경색상
        ed대표자명.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed대표자명_leave(sender As Object, e As System.EventArgs) Handles ed대표자명.Leave
        ed대표자명.BackColor = m_old배경
        ed대표자명.ForeColor = m_old전경
    End Sub

    Private Sub ed대표자명_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ed대표자명.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape  '닫기
                Call process닫기()
            Case System.Windows.Forms.Keys.F12  '추가
                Call process추가()
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                ed사업자번호.Focus()
            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Enter
                ed사업장주소.Focus()
        End Select
    End Sub


    Private Sub ed사업장주소_Enter(sender As Object, e As System.EventArgs) Handles ed사업장주소.Enter
        m_old배경 = ed사업장주소.BackColor
        m_old전경 = ed사업장주소.ForeColor

        ed사업장주소.BackColor = g_작업환경.커서_배경색상
        ed사업장주소.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed사업장주소_leave(sender As Object, e As System.EventArgs) Handles ed사업장주소.Leave
        ed사업장주소.BackColor = m_old배경
        ed사업장주소.ForeColor = m_old전경
    End Sub

    Private Sub ed사업장주소_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ed사업장주소.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape  '닫기
                Call process닫기()
            Case System.Windows.Forms.Keys.F12  '추가
                Call process추가()
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                ed대표자명.Focus()
            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Enter
                ed업태.Focus()
        End Select
    End Sub

    Private Sub ed업태_Enter(sender As Object, e As System.EventArgs) Handles ed업태.Enter
        m_old배경 = ed업태.BackColor
        m_old전경 = ed업태.ForeColor

        ed업태.BackColor = g_작업환경.커서_배경색상
        ed업태.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed업태_leave(sender As Object, e As System.EventArgs) Handles ed업태.Leave
        ed업태.BackColor = m_old배경
        ed업태.ForeColor = m_old전경
    End Sub

    Private Sub ed업태_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ed업태.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape  '닫기
                Call process닫기()
            Case System.Windows.Forms.Keys.F12  '추가
                Call process추가()
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                ed사업장주소.Focus()
            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Enter
                ed업종.Focus()
        End Select
    End Sub


    Private Sub ed업종_Enter(sender As Object, e As System.EventArgs) Handles ed업종.Enter
        m_old배경 = ed업종.BackColor
        m_old전경 = ed업종.ForeColor

        ed업종.BackColor = g_작업환경.커서_배경색상
        ed업종.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed업종_leave(sender As Object, e As System.EventArgs) Handles ed업종.Leave
        ed업종.BackColor = m_old배경
        ed업종.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Down or Enter from the last business field wraps to the category combo and closes the ring.
    ''' </summary>
    Private Sub ed업종_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ed업종.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape  '닫기
                Call process닫기()
            Case System.Windows.Forms.Keys.F12  '추가
                Call process추가()
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                ed업태.Focus()
            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Enter
                cb거래처구분.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' The category combo uses the same shared colour fields as the text boxes.
    ''' </summary>
    Private Sub cb거래처구분_Enter(sender As Object, e As System.EventArgs) Handles cb거래처구분.Enter
        m_old배경 = cb거래처구분.BackColor
        m_old전경 = cb거래처구분.ForeColor

        cb거래처구분.BackColor = g_작업환경.커서_배경색상
        cb거래처구분.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub cb거래처구분_leave(sender As Object, e As System.EventArgs) Handles cb거래처구분.Leave
        cb거래처구분.BackColor = m_old배경
        cb거래처구분.ForeColor = m_old전경
    End Sub

    Private Sub ed거래처코드_Enter(sender As Object, e As System.EventArgs) Handles ed거래처코드.Enter
        m_old배경 = ed거래처코드.BackColor
        m_old전경 = ed거래처코드.ForeColor

        ed거래처코드.BackColor = g_작업환경.커서_배경색상
        ed거래처코드.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed거래처코드_leave(sender As Object, e As System.EventArgs) Handles ed거래처코드.Leave
        ed거래처코드.BackColor = m_old배경
        ed거래처코드.ForeColor = m_old전경
    End Sub

    Private Sub ed거래처명_Enter(sender As Object, e As System.EventArgs) Handles ed거래처명.Enter
        m_old배경 = ed거래처명.BackColor
        m_old전경 = ed거래처명.ForeColor

        ed거래처명.BackColor = g_작업환경.커서_배경색상
        ed거래처명.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed거래처명_leave(sender As Object, e As System.EventArgs) Handles ed거래처명.Leave
        ed거래처명.BackColor = m_old배경
        ed거래처명.ForeColor = m_old전경
    End Sub

    Private Sub ed전화_Enter(sender As Object, e As System.EventArgs) Handles ed전화.Enter
        m_old배경 = ed전화.BackColor
        m_old전경 = ed전화.ForeColor

        ed전화.BackColor = g_작업환경.커서_배경색상
        ed전화.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed전화_leave(sender As Object, e As System.EventArgs) Handles ed전화.Leave
        ed전화.BackColor = m_old배경
        ed전화.ForeColor = m_old전경
    End Sub

    Private Sub ed긴급전화_Enter(sender As Object, e As System.EventArgs) Handles ed긴급전화.Enter
        m_old배경 = ed긴급전화.BackColor
        m_old전경 = ed긴급전화.ForeColor

        ed긴급전화.BackColor = g_작업환경.커서_배경색상
        ed긴급전화.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed긴급전화_leave(sender As Object, e As System.EventArgs) Handles ed긴급전화.Leave
        ed긴급전화.BackColor = m_old배경
        ed긴급전화.ForeColor = m_old전경
    End Sub

    Private Sub ed주소_Enter(sender As Object, e As System.EventArgs) Handles ed주소.Enter
        m_old배경 = ed주소.BackColor
        m_old전경 = ed주소.ForeColor

        ed주소.BackColor = g_작업환경.커서_배경색상
        ed주소.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed주소_leave(sender As Object, e As System.EventArgs) Handles ed주소.Leave
        ed주소.BackColor = m_old배경
        ed주소.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Typing in the name box counts as activity and restarts the screen-saver timer.
    ''' </summary>
    Private Sub ed거래처명_TextChanged(sender As Object, e As System.EventArgs) Handles ed거래처명.TextChanged
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub
End Class
