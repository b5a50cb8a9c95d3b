''' <summary>
''' Collects a DB server password, entered twice, and returns it to the caller through the public
''' fields m_str암호 and m_bSuccess, which can be read after the form closes. Load runs initForms and
''' only then sets m_bDoEvents, so the OK button and the key handler do nothing until setup has
''' succeeded. Closing refuses to close the form until btn확인_Click has stored a password, unless
''' Load failed and set m_b오류발생. Mouse moves and activation reset the shared screen-saver start time
''' in g_작업환경.
''' </summary>
Public Class PasswordSetupForm
    Public ScreenId As String = "0091-DB서버 암호 등록"

    Public m_str암호 As String = ""
    Public m_bSuccess As Boolean = False
    Public m_b오류발생 As Boolean = False
    Private m_cls테이블 As New cls데이터테이블("")                      '자료테이블 클래스 ( 주의: 전역변수로 선언 )

    Private m_bDoEvents As Boolean = False                      '코드수행 가능 상태 표시
    Private m_b암호등록완료 As Boolean = False

    ''' <summary>
    ''' Stays True until the first Activated event, so focus moves to the password box once and not
    ''' every time the form is reactivated.
    ''' </summary>
    Private m_bFirstRun As Boolean = True

    Private Sub initForms()
        '-----------------------------
        ' 화면 Load 설정관련
        '-----------------------------
        Call cls공통.set윈도우제목(Me, ScreenId)

        '-----------------------------
        '화면입력 초기화 설정
        '-----------------------------
        ed암호.Text = ""
        ed암호확인.Text = ""
    End Sub

    Private Sub PasswordSetupForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Only Load's Me.Close() after a failed initForms goes through before a save.
        If m_b암호등록완료 = False And m_b오류발생 = False Then
            MsgBox("DB서버 암호를 등록하지 않은 상태로 등록화면을 종료하려고 하였습니다." & vbCrLf & _
                   "DB서버 암호를 입력한 후 <확인> 버튼을 클릭하여주십시오.", MsgBoxStyle.Exclamation)
            ' Cancelling keeps the form open, so every close attempt before a valid save shows
            ' this message again.
            e.Cancel = True     '종료 취소
        End If
    End Sub

    Private Sub PasswordSetupForm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Date.Now     '화면보호기 시작시간
    End Sub

    Private Sub PasswordSetupForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Date.Now     '화면보호기 시작시간

        If m_bFirstRun = True Then
            ed암호.Focus()
            m_bFirstRun = False
        End If
    End Sub

    Private Sub PasswordSetupForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_bDoEvents = False
            Call initForms()

        Catch ex As Exception
            m_b오류발생 = True
            ' m_b오류발생 was set just above, so the Closing check lets this close go through instead
            ' of cancelling it.
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub


    Private Sub btn확인_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn확인.Click
        If m_bDoEvents = False Then Exit Sub     '불필요한 코드수행 방지

        ' Only a trimmed password of 8 or more characters passes this check. For example, "
        ' abc12345 " trims to 8 characters and passes, while "1111" fails.
        If (Trim(ed암호.Text) = "" And Trim(ed암호확인.Text) = "") Or _
            (Trim(ed암호.Text).Length < 8) Then
            Call MsgBox("DB서버의 암호를 지정하지 않았거나 8자리 미만으로" & vbCrLf & _
                        "지정하였습니다." & vbCrLf & _
                        "DB서버의 암호는 반드시 지정해야 하며 8자리 이상으로" & vbCrLf & _
                        "지정하십시오." & vbCrLf & vbCrLf & _
                        "이 컴퓨터를 공유컴퓨터로 사용하고 다른 컴퓨터 또는 " & vbCrLf & _
                        "인터넷상의 원격지에서 이 컴퓨터로 접속하여 사용할 경우" & vbCrLf & _
                        "암호를 지정하지 않거나 암호를 1111과 같이 알기 쉬운 것으로" & vbCrLf & _
                        "지정하면 [만상의 장부]가 외부에 노출될 수 있습니다." & vbCrLf & _
                        "그러므로 암호는 쉽게 알수 없는 [강력한 암호]로 지정하" & vbCrLf & _
                        "십시오. 또한 암호는 유출되지 않도록 잘 관리하십시오.", MsgBoxStyle.Exclamation)

            Exit Sub
        End If

        ' Both entries are compared after Trim, so surrounding spaces alone never cause a
        ' mismatch.
        If Trim(ed암호.Text) <> Trim(ed암호확인.Text) Then
            Call MsgBox("입력한 암호가 일치하지 않습니다.", MsgBoxStyle.Exclamation)
            ed암호확인.Focus()
            Exit Sub
        End If

        Dim b처리 As Boolean = False
        Try
            ' The stored value is the trimmed text, so leading and trailing spaces never become
            ' part of the password.
            m_str암호 = Trim(ed암호.Text)
            m_bSuccess = True
            ' This flag must be set before Close below, or the Closing handler would cancel the
            ' close.
            m_b암호등록완료 = True
            b처리 = True
        Catch ex As Exception
            b처리 = False
            Me.m_bSuccess = False
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If b처리 = True Then
            Me.Close()
        End If
    End Sub

    Private Sub ed암호확인_Keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed암호확인.KeyDown
        If m_bDoEvents = False Then Exit Sub     '불필요한 코드수행 방지

    End Sub

End Class
