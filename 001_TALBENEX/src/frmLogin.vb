''' <summary>
''' 0095 로그인: checks a user ID and password against 직원마스터 and sets the working user.
''' processLogin (frmMain) shows it up to three times and reads the three flags below.
''' </summary>
Public Class frmLogin
    Public Const SCR_ID As String = "0095-로그인"

    Public m_bSuccessful As Boolean = False
    Public m_bCancel As Boolean = False
    ''' <summary>
    ''' Locked mode (logout): only the user who was working can log in again.
    ''' </summary>
    Public m_bLocked As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' True when the ID exists, is not discarded and the password matches; the user then becomes
    ''' the working user and the login is recorded in 작업상태.
    ''' </summary>
    Public Function login(ByVal str아이디 As String, ByVal str암호 As String) As Boolean
        Dim 직원 As New cls직원마스터

        직원.사용자아이디 = str아이디
        If 직원.read레코드BY사용자아이디(SCR_ID) = False Then Return False
        If 직원.ID = 0 Or 직원.사용자암호 <> str암호 Or 직원.폐기여부 = "Y" Then Return False

        g_str직원아이디 = 직원.사용자아이디
        g_str직원암호 = 직원.사용자암호
        g_str직원이름 = 직원.직원명
        g_str직원번호 = 직원.직원번호
        g_nSecurityLevel = CInt(Val(직원.직원사용권한))
        g_작업환경.로그인일시 = DateTime.Now
        g_작업환경.set작업자정보()
        cls작업상태.login(SCR_ID)
        Return True
    End Function

    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cls공통.set윈도우제목(Me, SCR_ID)
        If m_bLocked Then
            ed아이디.Text = g_작업환경.작업자아이디
            ed아이디.ReadOnly = True
            ActiveControl = ed암호
        End If
    End Sub

    Private Sub btn확인_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn확인.Click
        m_bCancel = False
        Try
            m_bSuccessful = login(Trim(ed아이디.Text), ed암호.Text)
        Catch ex As Exception
            m_bSuccessful = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ed암호.Text = ""
        If Not m_bSuccessful Then MsgBox("아이디 또는 암호가 올바르지 않습니다.", MsgBoxStyle.Exclamation)
        Close()
    End Sub

    Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click
        m_bCancel = True
        Close()
    End Sub
End Class
