Option Strict Off
Option Explicit On

''' <summary>
''' 0089: asks for the reason a voucher is discarded. The caller places the dialog, reads m_b진행
''' after ShowDialog and appends ed폐기사유 to the voucher's 비고.
''' </summary>
Partial Public Class DiscardForm
    Inherits System.Windows.Forms.Form

    Public Const SCR_ID As String = "0089-폐기사유 입력"

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    ''' <summary>True only when the user confirmed with 확인; a closed or cancelled dialog leaves False.</summary>
    Public m_b진행 As Boolean = False

    Private m_bDoEvents As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Function initForms() As Boolean
        Call cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        m_b진행 = False
        ed폐기사유.Text = ""
        Return True
    End Function

    Private Sub process확인()
        m_b진행 = True
        Me.Close()
    End Sub

    Private Sub process닫기()
        m_b진행 = False
        Me.Close()
    End Sub

    Private Sub DiscardForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            initForms()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub btn확인_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn확인.Click
        If m_bDoEvents = False Then Exit Sub
        Call process확인()
    End Sub

    Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click
        If m_bDoEvents = False Then Exit Sub
        Call process닫기()
    End Sub

    Private Sub ed폐기사유_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed폐기사유.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Enter : Call process확인()
            Case Keys.Escape : Call process닫기()
        End Select
    End Sub
End Class
