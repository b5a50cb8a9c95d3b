Option Strict Off
Option Explicit On

''' <summary>
''' 6220: enters the opening balance (기초잔액) of one bank account, opened from 6200 (은행계좌 관리) and
''' 3020 (은행계좌 잔액). The balance is the account's 계좌내역 row of 자료종류 '1' on the 기초 date, written
''' through cls은행계좌내역.write기초잔액; 6200's 기초잔액집계 posts it to the ledgers afterwards.
''' </summary>
Partial Public Class OpeningBalanceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Screen ID used for the window title, the account lookup and every error message this form
    ''' shows.
    ''' </summary>
    Public Const SCR_ID As String = "6220-기초잔액 등록"

    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True when the account cannot be loaded or loading throws; the form then closes itself
    ''' during Load.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' Must be set before the form is shown, because Load looks the account up by this number.
    ''' </summary>
    Public m_str계좌번호 As String = ""
    ''' <summary>The 6200 screen that opened this dialog, or Nothing when 3020 did.</summary>
    Public m_dlg6200 As BankAccountForm
    ''' <summary>True once a balance was written; the caller then reloads its list.</summary>
    Public m_bModified As Boolean = False

    ''' <summary>
    ''' Stays False until Load succeeds, so keys and buttons do nothing on a form that is closing
    ''' after a failed load.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_cls은행계좌 As New cls은행계좌("")

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Function initForms() As Boolean
        Call cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        m_bModified = False

        ' A read that returns True but leaves 계좌번호 empty is also treated as "not found".
        If m_cls은행계좌.get은행계좌레코드(SCR_ID, m_str계좌번호, m_cls은행계좌) = False OrElse m_cls은행계좌.계좌번호 = "" Then
            MsgBox("은행계좌[" & m_str계좌번호 & "]를 찾을 수 없습니다.", MsgBoxStyle.Information)
            Return False
        End If
        With m_cls은행계좌
            ed은행명.Text = .은행명
            ed계좌번호.Text = .계좌번호
            ed계좌명.Text = .계좌명
            ' Shows the net balance, 입금액 minus 출금액; for example 500000 in and 0 out displays
            ' 500000.
            ed기초잔액.Text = cls작업환경.format_internal(.기초잔액.입금액 - .기초잔액.출금액)
        End With
        Return True
    End Function

    Private Sub process기록()
        Dim bTrans As Boolean = False
        Try
            With m_cls은행계좌.기초잔액
                .계좌번호 = m_cls은행계좌.계좌번호
                ' The whole net amount is stored as 입금액 with 출금액 zeroed, so a negative entry such
                ' as -100 is saved as 입금액 -100.
                .입금액 = CDbl(cls공통.checknull(Trim(ed기초잔액.Text), "D"))
                .출금액 = 0
                DatabaseManager.beginTrans()
                bTrans = True
                ' A False write leaves the Try with bTrans still True, so the rollback below runs
                ' and the form stays open with m_bModified False.
                If .write기초잔액() = False Then Exit Try
            End With
            DatabaseManager.commitTrans()
            bTrans = False
            ' Set only after the commit, so the caller reloads its list only when a balance was
            ' actually saved.
            m_bModified = True
            Me.Close()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Also covers exceptions, since the Catch does not reset bTrans.
        If bTrans Then DatabaseManager.rollbackTrans()
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    Private Sub OpeningBalanceForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

    Private Sub OpeningBalanceForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        ed기초잔액.Focus()
    End Sub

    Private Sub OpeningBalanceForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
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
