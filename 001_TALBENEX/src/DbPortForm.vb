Public Class DbPortForm
    ''' <summary>
    ''' m_bSuccess and m_str포트 are the form's result, read by the caller after it closes. m_bSuccess
    ''' becomes True only when OK is clicked with a non-blank port.
    ''' </summary>
    Public m_bSuccess As Boolean = False
    Public m_str포트 As String
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' Click handlers do nothing while this is False. Load clears it, fills the fields, and sets it
    ''' again at the end, so a click during setup has no effect.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    Private Sub DbPortForm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Any mouse movement over the form resets the shared screen-saver start time.
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub

    Private Sub DbPortForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Date.Now
        ' Focus goes to the new-port box with Alpha IME mode, so typing enters Latin characters
        ' and digits rather than composed Hangul.
        Me.ed새포트.Focus()
        Me.ed새포트.ImeMode = Windows.Forms.ImeMode.Alpha
    End Sub

    Private Sub DbPortForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False

        Dim str기존포트 As String
        ' The current port comes from the per-folder "DB서버포트" setting. When that is blank after
        ' trimming, it comes from cls시스템환경.getMSDEPort() instead.
        str기존포트 = Trim(cls환경설정.getConfigString폴더별("DB서버포트", ""))
        If str기존포트 = "" Then
            str기존포트 = cls시스템환경.getMSDEPort()
        End If

        Me.ed기존포트.Text = str기존포트

        Me.ed새포트.Text = ""

        m_bDoEvents = True
    End Sub

    Private Sub ed새포트_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed새포트.KeyDown
        ' Up/PageUp and Down/PageDown move focus around a ring of three controls: ed새포트, btn확인,
        ' btn취소. Enter in the text box only moves focus to OK and does not click it.
        Select Case e.KeyValue
            Case Keys.Up, Keys.PageUp
                Me.btn취소.Focus()
            Case Keys.Down, Keys.PageDown, Keys.Enter
                Me.btn확인.Focus()
        End Select
    End Sub

    Private Sub btn확인_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn확인.KeyDown
        Select Case e.KeyValue
            Case Keys.Up, Keys.PageUp
                Me.ed새포트.Focus()
            Case Keys.Down, Keys.PageDown
                Me.btn취소.Focus()
        End Select
    End Sub

    Private Sub btn취소_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn취소.KeyDown
        Select Case e.KeyValue
            Case Keys.Up, Keys.PageUp
                Me.btn확인.Focus()
            Case Keys.Down, Keys.PageDown
                Me.ed새포트.Focus()
        End Select
    End Sub

    Private Sub btn확인_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn확인.Click
        If Not m_bDoEvents Then Exit Sub

        Me.m_str포트 = Trim(Me.ed새포트.Text)

        ' For a blank entry such as "   ", the form stays open and refocuses the box, leaving
        ' m_bSuccess False.
        If Me.m_str포트 = "" Then
            MsgBox("포트 번호를 입력하십시오.", MsgBoxStyle.Exclamation)
            Me.ed새포트.Focus()
            Exit Sub
        End If

        Me.m_bSuccess = True
        Me.Close()
    End Sub

    Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click
        If Not m_bDoEvents Then Exit Sub

        ' Cancel clears the port and success flag, so the caller sees no new port.
        Me.m_str포트 = ""
        Me.m_bSuccess = False
        Me.Close()
    End Sub
End Class
