Option Strict Off
Option Explicit On

Public Class DiscountSalesForm
    '//SCREEN_NOT_USE - 출력물, 조회
    Public Const ScreenId As String = "2930-에누리 매출관리"

    '//오류처리등에 사용
    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False


    Private m_사용권한 As cls사용권한 = New cls사용권한("")
    Private m_bDoEvents As Boolean = False


#Region " Windows Form 디자이너에서 생성한 코드 "

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

#End Region


    'UPGRADE_WARNING: Event frm2930.Load may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub DiscountSalesForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If 1 = 1 Then
            ' Starts False, so any result other than True counts as invalid.
            Dim IsValid As Boolean = False

            ' The plugin key is checked against the company's registration number and name.
            If g_작업환경.환경설정.valid인증키3(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_에누리인증키) = True Then
                IsValid = True
            End If

            If IsValid = False Then
                MsgBox("플러그인 인증키가 필요한 기능입니다.", MsgBoxStyle.Information)
                ' Closing inside Load ends the screen before the user can work in it; Exit Sub
                ' stops any later load steps.
                Me.Close()
                Exit Sub
            End If
        End If
    End Sub

End Class
