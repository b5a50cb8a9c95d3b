' Shows the update notice held in Common.g_작업환경.m_cls업데이트이력 beside the running program's own
' version. Load fills the fields once, and the button closes the form.
Option Explicit On 

Public Class UpdateNoticeDialog

#Region "초기화"
    ''' <summary>
    ''' Dates are formatted with the current culture's short date pattern; the current version comes
    ''' from the assembly, not from the update record.
    ''' </summary>
    Private Sub displayData()
        With Common.g_작업환경.m_cls업데이트이력
            Me.ed게시일자.Text = .게시일자.ToShortDateString
            Me.ed프로그램명.Text = .프로그램명
            Me.ed현재버전.Text = Application.ProductVersion
            Me.ed최종버전.Text = .최종버전
            Me.ed최종버전일자.Text = .최종버전일자.ToShortDateString

            Me.red내용.Text = .내용
        End With
    End Sub
#End Region

    Public Sub New()
        MyBase.New()

        '    This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "이벤트 처리"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
#End Region

    Private Sub UpdateNoticeDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        displayData()
    End Sub
End Class
