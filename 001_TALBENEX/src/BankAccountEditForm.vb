Option Strict Off
Option Explicit On

''' <summary>
''' 6210: adds, edits or shows one bank account (은행계좌) with its opening balance, for 6200 (은행계좌
''' 관리) and 2121 (은행계좌 선택). On 추가, m_str계좌번호 names an account whose values are offered as a
''' start; the new account gets the bank's next 개설번호.
''' </summary>
Partial Public Class BankAccountEditForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' SCR_ID is passed to the list loaders and the record reads and writes, and it also sets the
    ''' window title.
    ''' </summary>
    Public Const SCR_ID As String = "6210-은행계좌 정보"

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' initForms accepts only 추가, 수정 and 조회; any other value shows a message and returns False,
    ''' which closes the dialog with m_b오류발생 set.
    ''' </summary>
    Public m_str작업종류 As String = ""  '추가, 수정, 조회 (DatabaseManager.cls작업종류)
    Public m_str계좌번호 As String = ""
    ''' <summary>
    ''' Set by 6200 only; when Nothing, a newly added account is written but not appended to any
    ''' grid.
    ''' </summary>
    Public m_dlg6200 As BankAccountForm
    ''' <summary>True once the account was written.</summary>
    Public m_bModified As Boolean = False
    ''' <summary>True when the opening balance was written too; 6200 then totals the balances again.</summary>
    Public m_b기초잔액변경 As Boolean = False

    ''' <summary>
    ''' False until Load succeeds and again while a write runs, so the key and button handlers
    ''' ignore input in those periods.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_cls은행계좌 As New cls은행계좌("")
    ''' <summary>
    ''' Net opening balance as loaded (deposit minus withdrawal); process기록 writes a balance only
    ''' when the typed value differs from this.
    ''' </summary>
    Private m_d기초잔액 As Double = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Clears every field first, so 추가 with no account number starts from empty fields and a zero
    ''' balance.
    ''' </summary>
    Private Sub initDialogItems()
        cls은행.load은행리스트(SCR_ID, cb은행명)
        cls예금종류.load예금종류(SCR_ID, cb예금종류)
        For Each ed As TextBox In New TextBox() {ed개설번호, ed계좌번호, ed계좌명, ed예금주, ed전화번호, ed이자율, ed대출계좌한도금액, ed기초잔액, ed비고}
            ed.Text = ""
        Next
        chk폐기여부.Checked = False
        m_d기초잔액 = 0
    End Sub

    ''' <summary>
    ''' Combo text is built as "name=code", the form getDialogItems splits back with getSplitValue
    ''' index 0 for the name and 1 for the code.
    ''' </summary>
    Private Sub setDialogItems()
        With m_cls은행계좌
            cb은행명.Text = .은행명 & "=" & .은행코드
            ed개설번호.Text = .개설번호
            cb예금종류.Text = .예금종류명 & "=" & .예금종류
            ed계좌번호.Text = .계좌번호
            ed계좌명.Text = .계좌명
            ed예금주.Text = .예금주
            ed전화번호.Text = .전화번호
            ed이자율.Text = CStr(.이자율)
            ed대출계좌한도금액.Text = cls작업환경.format_internal(.대출계좌한도금액)
            ' For example, 입금액 1,000,000 and 출금액 200,000 show as 800,000.
            m_d기초잔액 = .기초잔액.입금액 - .기초잔액.출금액
            ed기초잔액.Text = cls작업환경.format_internal(m_d기초잔액)
            ed비고.Text = .비고
            chk폐기여부.Checked = (.폐기여부 = "Y")
        End With
    End Sub

    ''' <summary>
    ''' Blank rate or limit text goes through checknull with "D" before CDbl. The opening balance is
    ''' not read here but in process기록.
    ''' </summary>
    Private Sub getDialogItems()
        With m_cls은행계좌
            .은행명 = cls공통.getSplitValue(cb은행명.Text, 0)
            .은행코드 = cls공통.getSplitValue(cb은행명.Text, 1)
            .개설번호 = Trim(ed개설번호.Text)
            .예금종류명 = cls공통.getSplitValue(cb예금종류.Text, 0)
            .예금종류 = cls공통.getSplitValue(cb예금종류.Text, 1)
            .계좌번호 = Trim(ed계좌번호.Text)
            .계좌명 = Trim(ed계좌명.Text)
            .예금주 = Trim(ed예금주.Text)
            .전화번호 = Trim(ed전화번호.Text)
            .이자율 = CDbl(cls공통.checknull(Trim(ed이자율.Text), "D"))
            .대출계좌한도금액 = CDbl(cls공통.checknull(Trim(ed대출계좌한도금액.Text), "D"))
            .비고 = Trim(ed비고.Text)
            .폐기여부 = IIf(chk폐기여부.Checked, "Y", "N")
        End With
    End Sub

    Public Function initForms() As Boolean
        Call cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        m_bModified = False
        m_b기초잔액변경 = False
        Call initDialogItems()

        If m_str계좌번호 <> "" Then
            ' A failed lookup returns False, and the Load handler then sets m_b오류발생 and closes the
            ' form.
            If m_cls은행계좌.get은행계좌레코드(SCR_ID, m_str계좌번호, m_cls은행계좌) = False Then Return False
            Call setDialogItems()
        End If

        Select Case m_str작업종류
            Case DatabaseManager.cls작업종류.추가
                ' The copied account keeps bank, type and names; the new one needs its own number.
                m_cls은행계좌.ID = 0
                ed개설번호.Text = ""
                ed계좌번호.Text = ""
                ed기초잔액.Text = ""
                ' Clearing the field and m_d기초잔액 together means any nonzero balance typed for the
                ' new account counts as a change and is written.
                m_d기초잔액 = 0
                chk폐기여부.Checked = False
            Case DatabaseManager.cls작업종류.수정
                ' 은행코드 and 개설번호 are the account's key.
                cb은행명.Enabled = False
            Case DatabaseManager.cls작업종류.조회
                ' btnWrite is disabled too, so F12 also stops at the first check in process기록.
                For Each ctl As Control In Me.Controls
                    If Not (ctl Is btnCancel Or TypeOf ctl Is Label) Then ctl.Enabled = False
                Next
            Case Else
                MsgBox("작업종류가 지정되지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Return False
        End Select
        Return True
    End Function

    Private Sub process기록()
        Dim bTrans As Boolean = False
        Dim bRtn As Boolean = False
        Dim d기초잔액 As Double
        Try
            ' F12 reaches this method without the button, so the button's state is checked here as
            ' well.
            If btnWrite.Enabled = False Then Exit Sub
            Call getDialogItems()
            If m_cls은행계좌.은행코드 = "" Then
                MsgBox("은행이 지정되지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                cb은행명.Focus()
                Exit Sub
            End If
            If m_cls은행계좌.계좌번호 = "" Then
                MsgBox("계좌번호가 입력되지 않았습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                ed계좌번호.Focus()
                Exit Sub
            End If
            ' Parsed before the transaction begins, so bad text raises into the Catch with nothing
            ' to roll back.
            d기초잔액 = CDbl(cls공통.checknull(Trim(ed기초잔액.Text), "D"))

            ' Input stays blocked until after the commit or rollback below, where this is set back
            ' to True.
            m_bDoEvents = False
            DatabaseManager.beginTrans()
            ' bTrans stays True on any Exit Try or exception, so the rollback after End Try undoes
            ' a partial write.
            bTrans = True
            If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
                Dim n개설번호 As Integer
                If m_cls은행계좌.get신규개설번호(m_cls은행계좌.은행코드, n개설번호) = False Then Exit Try
                ' Padded to two digits, e.g. 3 becomes "03"; numbers of 100 or more keep all their
                ' digits.
                m_cls은행계좌.개설번호 = Format(n개설번호, "00")
                If m_cls은행계좌.write은행계좌레코드(SCR_ID, m_cls은행계좌, DatabaseManager.cls기록종류.추가) = False Then Exit Try
            Else
                If m_cls은행계좌.write은행계좌레코드(SCR_ID, m_cls은행계좌, DatabaseManager.cls기록종류.갱신) = False Then Exit Try
            End If

            ' The balance is stored as a deposit with zero withdrawal. For example, an account
            ' loaded as 1,000,000 in and 200,000 out (800,000), retyped as 900,000, is stored as
            ' 입금액 900,000 and 출금액 0.
            If d기초잔액 <> m_d기초잔액 Then
                With m_cls은행계좌.기초잔액
                    .계좌번호 = m_cls은행계좌.계좌번호
                    .입금액 = d기초잔액
                    .출금액 = 0
                    If .write기초잔액() = False Then Exit Try
                End With
                m_b기초잔액변경 = True
            End If

            DatabaseManager.commitTrans()
            bTrans = False
            bRtn = True
            m_bModified = True

            ' Runs only after the commit, so the grid gains a row only for an account that was
            ' stored.
            If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then Call appendRowSpread은행계좌()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Reached on success as well, but bTrans is already False there.
        If bTrans Then DatabaseManager.rollbackTrans()
        m_bDoEvents = True
        ' On failure the dialog stays open with the entered values, so the user can correct them
        ' and write again.
        If bRtn Then Me.Close()
    End Sub

    ''' <summary>Shows a newly added account as the last row of the 6200 list that opened this dialog.</summary>
    Private Sub appendRowSpread은행계좌()
        If m_dlg6200 Is Nothing Then Exit Sub
        ' Re-reads the stored record by account number to get values the dialog does not set, such
        ' as the new ID and 계정코드.
        m_cls은행계좌.get은행계좌레코드(SCR_ID, m_cls은행계좌.계좌번호, m_cls은행계좌)
        With m_dlg6200.spread은행계좌.ActiveSheet
            ' The new row's index equals the old row count, so it is appended last and then made
            ' the active row.
            Dim row As Integer = .RowCount
            .AddRows(row, 1)
            .Cells(row, BankAccountForm.COL_은행명).Text = m_cls은행계좌.은행명 & "=" & m_cls은행계좌.은행코드
            .Cells(row, BankAccountForm.COL_예금종류).Text = m_cls은행계좌.예금종류명 & "=" & m_cls은행계좌.예금종류
            .Cells(row, BankAccountForm.COL_계좌번호).Text = m_cls은행계좌.계좌번호
            .Cells(row, BankAccountForm.COL_계좌명).Text = m_cls은행계좌.계좌명
            .Cells(row, BankAccountForm.COL_예금주).Text = m_cls은행계좌.예금주
            .Cells(row, BankAccountForm.COL_전화번호).Text = m_cls은행계좌.전화번호
            .Cells(row, BankAccountForm.COL_이자율).Text = CStr(m_cls은행계좌.이자율)
            .Cells(row, BankAccountForm.COL_대출계좌한도금액).Text = cls작업환경.format_internal(m_cls은행계좌.대출계좌한도금액)
            .Cells(row, BankAccountForm.COL_기초잔액).Text = cls작업환경.format_internal(m_cls은행계좌.기초잔액.입금액)
            ' The current balance cell gets the same net opening amount; no other movements are
            ' read here.
            .Cells(row, BankAccountForm.COL_현잔액).Text = cls작업환경.format_internal(m_cls은행계좌.기초잔액.입금액 - m_cls은행계좌.기초잔액.출금액)
            .Cells(row, BankAccountForm.COL_비고).Text = m_cls은행계좌.비고
            .Cells(row, BankAccountForm.COL_폐기여부).Text = m_cls은행계좌.폐기여부
            .Cells(row, BankAccountForm.COL_ID).Text = CStr(m_cls은행계좌.ID)
            .Cells(row, BankAccountForm.COL_은행코드).Text = m_cls은행계좌.은행코드
            .Cells(row, BankAccountForm.COL_개설번호).Text = m_cls은행계좌.개설번호
            .Cells(row, BankAccountForm.COL_계정코드).Text = m_cls은행계좌.계정코드
            .ActiveRowIndex = row
        End With
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' If initForms returns False or throws, m_b오류발생 is set and the form closes before m_bDoEvents
    ''' is turned on.
    ''' </summary>
    Private Sub BankAccountEditForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bRtn As Boolean = False
        Try
            bRtn = initForms()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        If bRtn = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If
        m_bDoEvents = True
    End Sub

    Private Sub BankAccountEditForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Each activation resets the shared screen-saver start time.
        g_작업환경.화면보호기_시작시간 = Now
    End Sub

    Private Sub BankAccountEditForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F12 and Escape go through the same m_bDoEvents gate as the two buttons.
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyCode
            Case Keys.F12 : Call process기록()
            Case Keys.Escape : Call process닫기()
        End Select
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        If m_bDoEvents = False Then Exit Sub
        Call process기록()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If m_bDoEvents = False Then Exit Sub
        Call process닫기()
    End Sub
End Class
