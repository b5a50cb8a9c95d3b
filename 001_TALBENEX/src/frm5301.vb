' Lets the user edit one trading partner's opening balances for payables, receivables and card
' receivables, and saves them in a single transaction. The caller must set m_str거래처코드 and
' m_str거래처명 before showing the form. On Load, initForms checks permissions, reads the balances
' into m_cls거래처원장 and copies them into the edit boxes. m_bDoEvents stays False until that
' succeeds, so no button or key handler acts on a half-loaded form. Saving copies the boxes back
' into the same ledger object, writes it, commits and closes the form.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Exception

Imports ado = System.Data.SqlClient

Public Class frm5301
    Inherits System.Windows.Forms.Form

    '=============================================================================================================
    '   화면 사용권한 관리
    '
    Public Const SCR_ID As String = "5301-기초외상잔액 수정" '화면 아이디

    '화면 관리용 전역변수
    Public m_strCallerID As String = "" '부모 화면 아이디
    ''' <summary>
    ''' Set True only when loading fails, just before the form closes itself.
    ''' </summary>
    Public m_b오류발생 As Boolean = False


    '=============================================================================================================
    '   작업대상 속성값
    '       이 프로그램은 거래처정보 관리의 하부 프로그램으로 거래처정보를 상속받아야 한다. 
    '       Caller는 거래처 정보를 m_str거래처코드, m_str거래처명에 대입 후 Call 해야 함.
    '   
    Public m_str거래처코드 As String = ""
    Public m_str거래처명 As String
    ''' <summary>
    ''' Holds the partner code, name and six debit/credit balance fields. initForms fills it from
    ''' the database, and getDialogItems overwrites it before write기초잔액.
    ''' </summary>
    Private m_cls거래처원장 As New cls거래처원장("")

    ''' <summary>
    ''' Gate checked by every button and key handler. It is False from the start of Load and becomes
    ''' True only after initForms succeeds.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_사용권한 As New cls사용권한("")
    ''' <summary>
    ''' Lets Activated give focus to the first amount box on the first activation only.
    ''' </summary>
    Private m_bFirstRun As Boolean = True


    '=============================================================================================================
    '   사용자 함수
    '=============================================================================================================

    Private Sub enableAllButton(ByVal bVal As Boolean)
        btnWrite.Enabled = bVal
    End Sub

    ''' <summary>
    ''' Disables the write button first, then enables it only for all, add or modify rights. The
    ''' denial check comes before those, so denial wins even when other rights exist. A denial or a
    ''' missing permission record throws, Load catches it, and the form closes.
    ''' </summary>
    Private Sub setAuthority()
        ' 사용권한 점검

        Call enableAllButton(False)

        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드 = True Then
                If .have거부권한 Then Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")

                If .have모든권한 Or .have추가권한 Or .have수정권한 Then
                    Call enableAllButton(True)
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub

    Private Function initForms() As Boolean
        Dim bRtn As Boolean

        ' 사용권한 부여
        setAuthority()

        '화면배경색
        Me.BackColor = g_작업환경.윈도우_배경색상

        ' Throws instead of returning False, so Load shows the message through disErrMsg before
        ' closing.
        If Trim(m_str거래처코드) = "" Then Throw New System.Exception("거래처가 지정되지 않았습니다")

        lb거래처코드.Text = m_str거래처코드
        lb거래처명.Text = m_str거래처명

        m_cls거래처원장.거래처코드 = m_str거래처코드
        m_cls거래처원장.거래처명 = m_str거래처명

        ' 거래처원장 기초잔액 읽기
        bRtn = m_cls거래처원장.get기초잔액()
        ' A False result here closes the form through Load without any error message, because
        ' disErrMsg runs only in Load's Catch.
        If bRtn = False Then Return bRtn

        ' 거래처 상자에 기초잔액 설정
        bRtn = setDialogItems()
        If bRtn = False Then Return bRtn

        Return True
    End Function

    Private Function getDialogItems() As Boolean
        '편집상자에 입력한 값을 변수로 옮긴다
        With m_cls거래처원장
            ' Only the payable credit side and the two receivable debit sides come from the boxes,
            ' and the opposite sides are zeroed. For example, typing 1500 in the payable box gives
            ' 외상매입대변 1500 and 외상매입차변 0.
            .외상매입차변 = 0
            ' If the text is not numeric after checknull, CDbl throws. process기록's Catch then
            ' shows the error and logs failure, with no transaction open yet.
            .외상매입대변 = CDbl(cls공통.checknull(ed외상매입금액.Text, "D"))
            .외상매출차변 = CDbl(cls공통.checknull(ed외상매출금액.Text, "D"))
            .외상매출대변 = 0
            .카드외상매출차변 = CDbl(cls공통.checknull(ed카드외상매출금액.Text, "D"))
            .카드외상매출대변 = 0
        End With
        Return True
    End Function

    Private Function setDialogItems() As Boolean
        ' 거래처 속성값을 편집상자에 설정한다
        ed외상매입금액.Text = cls작업환경.format_internal(m_cls거래처원장.외상매입대변)
        ed외상매출금액.Text = cls작업환경.format_internal(m_cls거래처원장.외상매출차변)
        ed카드외상매출금액.Text = cls작업환경.format_internal(m_cls거래처원장.카드외상매출차변)
        Return True
    End Function

    '거래처원장 정보 기록
    Private Function process기록() As Boolean
        Dim bRtn As Boolean
        Dim bTrans As Boolean = False
        Dim strAction As String
        Dim strMsg As String

        ' 기록 권한이 없으면 기록하지 않는다
        If btnWrite.Enabled = False Then Return False

        bRtn = True
        Try

            If getDialogItems() = False Then GoTo process종료

            If g_작업환경.b로그기록여부_등록 = True Then
                strAction = "자료 갱신"
                strMsg = "거래처 기초외상잔액 수정[" & m_str거래처명 & "," & m_str거래처코드 & "]"
                ' The start entry is written before the transaction begins, so it stays even if
                ' the write is rolled back.
                cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, strMsg & " 시작", strAction, "1", "", 0)
            End If

            ' BEGIN TRANSACTION
            DatabaseManager.beginTrans()
            ' Records that a transaction is open, so the Catch block and process종료 roll back only
            ' in that case.
            bTrans = True

            ' 거래처원장 기초잔액 쓰기
            bRtn = m_cls거래처원장.write기초잔액()
            ' Leaves bTrans True, so the code at process종료 rolls back and logs the failure.
            If bRtn = False Then GoTo process종료


            ' 자료 갱신 후 COMMIT TRANSACTION
            If bTrans = True Then
                Call DatabaseManager.commitTrans()
                ' Cleared after the commit so the code below cannot roll back committed work.
                bTrans = False
            End If


            If g_작업환경.b로그기록여부_등록 = True Then
                cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, strMsg & " 성공", strAction, "1", "", 0)
            End If
            ' The form closes only after a successful commit.
            Call Me.Close()
            Return True

        Catch exp As Exception
            bRtn = False
            If bTrans = True Then Call DatabaseManager.rollbackTrans()
            bTrans = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", exp, 0)
            GoTo process종료
        End Try

' Reached only by failure paths; every path through here returns False.
process종료:

        ' ROLLBACK TRANSACTION
        If bTrans = True Then Call DatabaseManager.rollbackTrans()

        ' strMsg and strAction are set only when logging is on, which this same flag guarantees.
        If bRtn = False And g_작업환경.b로그기록여부_등록 Then
            cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, strMsg & " 실패", strAction, "1", "", 0)
        End If

        Return False

    End Function

    Private Sub process이전()
    End Sub

    Private Sub process다음()
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub


    Private Sub frm5301_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing, Deactivate and Activated all report an empty status for SCR_ID.
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm5301_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        '화면보호기 시간 update
        g_작업환경.화면보호기_시작시간 = Now
    End Sub

    Private Sub frm5301_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        '화면보호기 시간 update
        g_작업환경.화면보호기_시작시간 = Now
        Call cls작업상태.update작업상태(SCR_ID, "")

        ' The flag moves focus into the first box only once, not on every reactivation.
        If m_bFirstRun = True Then
            ed외상매입금액.Focus()
            m_bFirstRun = False
        End If
    End Sub

	Private Sub frm5301_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bRtn As Boolean = True

        m_bDoEvents = False

        Try
            ' 폼 초기화
            bRtn = initForms()
            If bRtn = False Then GoTo Procedure_Return

        Catch exp As Exception
            bRtn = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", exp, 0)
        End Try

Procedure_Return:
        ' On failure the form closes before m_bDoEvents is set, so no handler runs afterwards.
        If bRtn = False Then
            m_b오류발생 = True
            Call Me.Close()
            Exit Sub
        End If

        m_bDoEvents = True

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If m_bDoEvents = False Then Exit Sub
        Call process닫기()
	End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        If m_bDoEvents = False Then Exit Sub

        ' Tag 3 closes the form through process닫기, while tags 1 and 2 call process이전 and
        ' process다음.
        Select Case e.Button.Tag
            Case 1
                ' < 이전자료 - 이전 거래처 레코드를 디스플레이한다.
                Call process이전()
            Case 2
                ' 다음자료 > - 다음거래처 레코드를 디스플레이한다.
                Call process다음()
            Case 3
                ' 닫음 - 닫음
                Call process닫기()
        End Select
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        If m_bDoEvents = False Then Exit Sub
        Call process기록()
    End Sub

    Private Sub frm5301_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If m_bDoEvents = False Then Exit Sub

        ' F12 saves and Escape closes; the two amount boxes repeat these keys in their own
        ' handlers.
        Select Case e.KeyValue
            Case Keys.F12
                Call process기록()
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub
	
    Private Sub ed외상매입금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed외상매입금액.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            ' Up wraps from the first box to the write button, and Return or Down moves on to the
            ' sales box.
            Case Keys.Up, Keys.PageUp
                btnWrite.Focus()
            Case Keys.Return, Keys.Down, Keys.PageDown
                ed외상매출금액.Focus()

            Case Keys.F12
                Call process기록()
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

    Private Sub ed외상매출금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed외상매출금액.KeyDown
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Up, Keys.PageUp
                ed외상매입금액.Focus()
            Case Keys.Return, Keys.Down, Keys.PageDown
                ' Down from the sales box goes straight to the write button, bypassing the card
                ' receivable box.
                btnWrite.Focus()

            Case Keys.F12
                Call process기록()
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

End Class
