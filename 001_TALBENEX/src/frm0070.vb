' Collects the text typed into ed취소사유 and exposes it through a public field after the form closes.
' Load runs initForms, which calls initFirst to set the title and background colour and then
' clears the text box. If that returns False or throws, m_b오류발생 is set, the form closes at once
' and m_bDoEvents stays off.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frm0070

    Inherits System.Windows.Forms.Form

    Public Const SCR_ID As String = "0070-취소사유 입력"

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False

    Public m_str검색어 As String = ""
    Public m_str취소사유 As String = ""

    Private m_bDoEvents As Boolean = False

    Public Sub New()
        MyBase.New()

        'Windows 폼 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

    Public Function initFirst() As Boolean

        Call cls공통.set윈도우제목(Me, SCR_ID)

        Me.BackColor = g_작업환경.윈도우_배경색상

        Return True

    End Function

    Public Function initForms() As Boolean

        Dim b_ret As Boolean = True

        b_ret = Me.initFirst()
        If (b_ret = False) Then Return False

        ed취소사유.Text = ""

        Return b_ret

    End Function

    Private Sub frm0070_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim b_ret As Boolean = True

        Try
            b_ret = Me.initForms()
            ' Exit Try skips to the shared failure handling below, the same path an exception
            ' takes.
            If (b_ret = False) Then Exit Try

        Catch ex As Exception
            b_ret = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        If (b_ret = False) Then
            Me.m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If

        Me.m_bDoEvents = True

    End Sub

    ''' <summary>
    ''' Only this button fills m_str취소사유, trimming leading and trailing spaces. Closing any other
    ''' way leaves it as the empty string it starts with.
    ''' </summary>
    Private Sub btn확인_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn확인.Click

        If (Me.m_bDoEvents = False) Then Exit Sub

        Me.m_str취소사유 = Trim(Me.ed취소사유.Text)
        Me.Close()

    End Sub

End Class
