Option Strict Off
Option Explicit On

''' <summary>
''' 2115: enters, edits or shows a bank transfer voucher (계좌이체) between two of the company's accounts,
''' opened from the voucher lists (2100, 2102), the journal (3240) and the ledgers (5310, 4110). The
''' voucher keeps the withdrawal account in 계좌번호, the deposit account in 어음번호 (its bank code and
''' 개설번호 in 카드번호 as "은행코드:개설번호"), the amount in 은행금액 and the fee in 카드수수료; the
''' ledgers and the account lines are written by cls자동분개.
''' </summary>
Partial Public Class BankTransferForm
    Inherits System.Windows.Forms.Form

    Public Const SCR_ID As String = "2115-계좌이체 전표"

    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set just before the form closes itself when loading fails (initForms returned False or
    ''' threw), letting the opener tell a refused open from a normal close.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    '-- caller가 설정
    Public m_str작업종류 As String = ""
    Public m_str전표종류 As String = ""
    ''' <summary>
    ''' For 추가 this is the default transaction date; for 수정 and 조회 it and m_전표번호 pick the voucher to
    ''' load.
    ''' </summary>
    Public m_거래일자 As Date
    Public m_전표번호 As Integer
    ''' <summary>True once a voucher was saved.</summary>
    Public m_bModified As Boolean = False

    ''' <summary>
    ''' Gates the key and button handlers: False until Load succeeds and while a save is running.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' m_전표 is the voucher being built and saved; m_이전전표 keeps the voucher as loaded, so an edit
    ''' can remove it before the new one is written.
    ''' </summary>
    Private m_전표 As New cls전표(SCR_ID)
    Private m_이전전표 As New cls전표(SCR_ID)

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills both account lists from the same source and clears every text box, leaving no account
    ''' chosen.
    ''' </summary>
    Private Sub initDialogItems()
        cls은행계좌.get은행계좌리스트(SCR_ID, cb출금계좌)
        cls은행계좌.get은행계좌리스트(SCR_ID, cb입금계좌)
        For Each ed As TextBox In New TextBox() {ed전표번호, ed이체금액, ed송금수수료, ed적요, ed비고}
            ed.Text = ""
        Next
        cb출금계좌.SelectedIndex = -1
        cb입금계좌.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Mirrors getDialogItems: the deposit account comes back from 어음번호, 카드계좌명 and 카드은행명, and each
    ''' combo shows "계좌번호=계좌명=은행명".
    ''' </summary>
    Private Sub setDialogItems()
        With m_전표
            dt거래일자.Value = .거래일자
            ed전표번호.Text = CStr(.전표번호)
            cb출금계좌.Text = .계좌번호 & "=" & .계좌명 & "=" & .은행명
            cb입금계좌.Text = .어음번호 & "=" & .카드계좌명 & "=" & .카드은행명
            ed이체금액.Text = cls작업환경.format_internal(.은행금액)
            ed송금수수료.Text = cls작업환경.format_internal(.카드수수료)
            ed적요.Text = .적요
            ed비고.Text = .비고
        End With
    End Sub

    ''' <summary>Builds the voucher from the dialog; False (with a message) when an item is missing.</summary>
    Private Function getDialogItems() As Boolean
        Dim 출금 As New cls은행계좌("")
        Dim 입금 As New cls은행계좌("")
        ' The account number is read from the combo text, whether it was picked from the list or
        ' written by setDialogItems.
        Dim str출금 As String = cls은행계좌.get계좌번호(Trim(cb출금계좌.Text))
        Dim str입금 As String = cls은행계좌.get계좌번호(Trim(cb입금계좌.Text))
        ' Either side empty, or both sides the same account, is refused before any account record
        ' is read.
        If str출금 = "" Or str입금 = "" Or str출금 = str입금 Then
            MsgBox("출금계좌와 입금계좌를 서로 다르게 지정하여 주십시오.", MsgBoxStyle.Information)
            Return False
        End If
        ' Only the amount must be non-zero; the fee has no such check.
        If CDbl(cls공통.checknull(Trim(ed이체금액.Text), "D")) = 0 Then
            MsgBox("이체금액이 입력되지 않았습니다.", MsgBoxStyle.Information)
            ed이체금액.Focus()
            Return False
        End If
        출금.get은행계좌레코드(SCR_ID, str출금, 출금)
        입금.get은행계좌레코드(SCR_ID, str입금, 입금)

        With m_전표
            .거래일자 = dt거래일자.Value.Date
            .전표종류 = cls전표종류.계좌이체
            .전표종류명 = cls전표종류명.계좌이체
            .전표보조종류 = "1"
            .거래처코드 = ""
            .거래처명 = ""
            .계좌번호 = 출금.계좌번호 : .계좌명 = 출금.계좌명 : .은행명 = 출금.은행명
            .은행코드 = 출금.은행코드 : .개설번호 = 출금.개설번호
            .어음번호 = 입금.계좌번호 : .카드계좌명 = 입금.계좌명 : .카드은행명 = 입금.은행명
            ' The deposit bank code and 개설번호 share one field, e.g. bank code 004 and 개설번호 2 give
            ' "004:2".
            .카드번호 = 입금.은행코드 & ":" & 입금.개설번호
            .은행금액 = CDbl(cls공통.checknull(Trim(ed이체금액.Text), "D"))
            ' The total is the transfer amount alone; the fee stays separate in 카드수수료.
            .합계금액 = .은행금액
            .카드수수료 = CDbl(cls공통.checknull(Trim(ed송금수수료.Text), "D"))
            ' The deposit account is debited and the withdrawal account credited (분개_계좌이체).
            cls은행계좌.get계좌계정코드(SCR_ID, 입금.계좌번호, .계정코드, .계정명)
            cls은행계좌.get계좌계정코드(SCR_ID, 출금.계좌번호, .상대계정코드, .상대계정명)
            .적요 = Trim(ed적요.Text)
            .비고 = Trim(ed비고.Text)
            ' Saving always stores the voucher as live.
            .폐기여부 = "N"
        End With
        Return True
    End Function

    ''' <summary>
    ''' Returns False when the voucher can't be shown; Load then closes the form. process저장후계속 calls
    ''' it again to start the next voucher.
    ''' </summary>
    Public Function initForms() As Boolean
        Call cls공통.set윈도우제목(Me, SCR_ID & " " & m_str작업종류)
        Me.BackColor = g_작업환경.윈도우_배경색상
        m_bModified = False
        Call initDialogItems()
        btn저장후계속.Enabled = True
        btn저장후닫기.Enabled = True
        dt거래일자.Enabled = True

        Select Case m_str작업종류
            Case DatabaseManager.cls작업종류.추가
                m_전표.initData()
                m_전표.전표번호 = 0
                ' An opener that sets no date leaves m_거래일자 at 0001-01-01, year 1, so the work
                ' date is used.
                dt거래일자.Value = IIf(m_거래일자.Year > 1, m_거래일자, g_작업환경.작업일자)
            Case DatabaseManager.cls작업종류.수정, DatabaseManager.cls작업종류.조회
                m_전표.거래일자 = m_거래일자
                m_전표.전표번호 = m_전표번호
                ' Reads the voucher identified by the date and number set just above into m_전표
                ' itself.
                m_전표.get전표레코드(m_전표)
                If m_전표.전표종류 <> cls전표종류.계좌이체 Then
                    MsgBox("계좌이체 전표가 아닙니다.", MsgBoxStyle.Information)
                    Return False
                End If
                ' Copied before the dialog is filled, so the edit later deletes exactly the stored
                ' voucher.
                m_전표.copyTo(m_이전전표)
                Call setDialogItems()
                ' 조회, or a discarded voucher, blocks both saves.
                If m_str작업종류 = DatabaseManager.cls작업종류.조회 Or m_전표.폐기여부 = "Y" Then
                    btn저장후계속.Enabled = False
                    btn저장후닫기.Enabled = False
                End If
                ' Any opened voucher loses save-and-continue and keeps its date, so an edit can
                ' only be saved and closed.
                btn저장후계속.Enabled = False
                dt거래일자.Enabled = False
            Case Else
                MsgBox("작업종류가 지정되지 않았습니다.", MsgBoxStyle.Information)
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Saves the voucher in one transaction: an edit first moves the old voucher aside (delete전표3);
    ''' with several accounts in use, the two account lines go to 계좌내역_임시 for 계좌내역기록 to move.
    ''' </summary>
    Private Function process전표기록() As Boolean
        Dim bTrans As Boolean = False
        Dim bRtn As Boolean = False
        Dim objAcc As New cls자동분개
        Try
            ' The voucher is built before the transaction starts, so a missing item returns
            ' without touching the database.
            If getDialogItems() = False Then Return False
            m_bDoEvents = False
            DatabaseManager.beginTrans()
            bTrans = True

            If m_str작업종류 = DatabaseManager.cls작업종류.수정 Then
                ' The old voucher is removed inside the same transaction, so any later failure
                ' rolls its removal back too.
                If m_이전전표.delete전표3(True) = False Then Exit Try
                m_전표.assign이전거래일자(m_이전전표)
                m_전표.최종수정일자 = Now
                m_전표.최종수정자 = g_작업환경.작업자아이디
            End If
            ' A number is drawn for the transaction date even on an edit; 0 means none could be
            ' had and aborts the save.
            m_전표.전표번호 = cls전표.get신규전표번호(SCR_ID, m_전표.거래일자)
            If m_전표.전표번호 = 0 Then Exit Try

            If g_작업환경.b단일계좌사용 = False Then
                Dim 내역 As New cls은행계좌내역(SCR_ID)
                If 내역.delete계좌내역임시레코드(m_전표.거래일자, m_전표.전표번호) = False Then Exit Try
                ' Withdrawal line first, then deposit. Example: amount 100,000 and fee 500 give an
                ' 출금액 of 100,500 on the withdrawal account and an 입금액 of 100,000 on the deposit
                ' account.
                For Each b출금 As Boolean In New Boolean() {True, False}
                    내역.initData()
                    내역.거래일자 = m_전표.거래일자
                    내역.전표번호 = m_전표.전표번호
                    내역.전표종류 = m_전표.전표종류
                    내역.적요 = m_전표.적요
                    내역.비고 = m_전표.비고
                    If b출금 Then
                        ' The fee leaves the withdrawal account with the amount (as 계좌내역기록 does).
                        내역.계좌번호 = m_전표.계좌번호
                        내역.출금액 = m_전표.은행금액 + m_전표.카드수수료
                    Else
                        내역.계좌번호 = m_전표.어음번호
                        내역.입금액 = m_전표.은행금액
                    End If
                    ' Each Exit Try leaves bTrans True, so the rollback below runs.
                    If 내역.write계좌내역임시레코드(내역, DatabaseManager.cls기록종류.추가) = False Then Exit Try
                Next
            End If

            ' Always written as a new record, since an edit removed the old one above.
            If m_전표.write전표레코드(SCR_ID, m_전표, DatabaseManager.cls기록종류.추가) = False Then Exit Try
            If objAcc.전표관련자료기록(SCR_ID, m_전표, True) = False Then Exit Try
            If objAcc.거래처관련자료기록(SCR_ID, m_전표) = False Then Exit Try

            ' bRtn takes the commit's own result; bTrans is cleared so the rollback below is
            ' skipped.
            bRtn = DatabaseManager.commitTrans()
            bTrans = False
            m_bModified = True
            ed전표번호.Text = CStr(m_전표.전표번호)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Runs after an Exit Try or an exception, both of which leave bRtn False.
        If bTrans Then DatabaseManager.rollbackTrans()
        ' Handlers are re-enabled whether the save worked or not.
        m_bDoEvents = True
        Return bRtn
    End Function

    Private Sub process저장후계속()
        If btn저장후계속.Enabled = False Then Exit Sub
        If process전표기록() = False Then Exit Sub
        m_str작업종류 = DatabaseManager.cls작업종류.추가
        ' The next voucher starts on the date just saved, through the default in initForms.
        m_거래일자 = m_전표.거래일자
        Call initForms()
        cb출금계좌.Focus()
    End Sub

    Private Sub process저장후닫기()
        If btn저장후닫기.Enabled = False Then Exit Sub
        ' A failed save leaves the form open with its entries.
        If process전표기록() Then Me.Close()
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    Private Sub BankTransferForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bRtn As Boolean = False
        Try
            bRtn = initForms()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' An exception leaves bRtn False, so it closes the form just as a refused initForms does.
        If bRtn = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If
        m_bDoEvents = True
    End Sub

    Private Sub BankTransferForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub BankTransferForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F12 saves and starts the next voucher; it does nothing while that button is disabled.
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyCode
            Case Keys.F12 : Call process저장후계속()
            Case Keys.Escape : Call process닫기()
        End Select
    End Sub

    Private Sub btn저장후계속_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn저장후계속.Click
        If m_bDoEvents = False Then Exit Sub
        Call process저장후계속()
    End Sub

    Private Sub btn저장후닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn저장후닫기.Click
        If m_bDoEvents = False Then Exit Sub
        Call process저장후닫기()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If m_bDoEvents = False Then Exit Sub
        Call process닫기()
    End Sub
End Class
